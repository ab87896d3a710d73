''' <summary>
''' The radar (DZT) file and its markers: GSII fills them on import, MDIParent1 reads them back
''' from the project's .csv, and dlgDZT, frmMain and Carta show the traces at a marker.
''' </summary>
Module general
    Public SelectedDZT_file As String = ""
    ''' <summary>
    ''' Trace numbers of the markers, 0-based, and how many there are.
    ''' </summary>
    Public SpMarkers() As Long
    Public Amount_Markers As Long
    Public SelectedMarker As Long
    ''' <summary>
    ''' 1-based number of the marker shown in dlgDZT.
    ''' </summary>
    Public SelM_Nr As Long
    Public DZT_loaded As Boolean
    ''' <summary>
    ''' 1-based byte position in the .sp file where the B-scan window starts.
    ''' </summary>
    Public TempFileStart As Long
End Module
