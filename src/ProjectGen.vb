' Holds the application's shared state as public module fields: GPS fix values, satellite signal
' tables, map calibration points and pixel deltas, database and project names, object and photo
' settings, and report paths and colours. Module members are shared, so each field exists once for
' the whole process and any code that writes it changes what every later reader sees. The fields
' have no accessors or checks. The order in which callers assign them therefore decides their
' contents. Fields without an initializer start at their type default: zero, False, Nothing or an
' empty Color.
Imports System.Data.OleDb
Module ProjectGen
    ''' <summary>
    ''' The bound 12 is an upper index, so each of these three arrays has 13 elements, indexed 0
    ''' through 12.
    ''' </summary>
    Public SatSNR(12) As Integer
    Public SatSNR_do(12) As Integer
    Public SatInd(12) As Integer
    Public ProjectFolder As String
    Public VideoSource As Integer
    Public SelectedVS As String
    Public strSQL As String
    ''' <summary>
    ''' Starts as "MyProject" rather than Nothing, so reading it before any project is chosen still
    ''' yields a usable name.
    ''' </summary>
    Public ProjectName As String = "MyProject"
    ''' <summary>
    ''' This is the only member that uses the OleDb import, and it stays Nothing until a connection
    ''' object is assigned to it.
    ''' </summary>
    Public Access_Conn As OleDbConnection
    Public TempDirPath As String
    Public HelpDirectory As String
    Public MapLoad As Boolean = False
    Public a As String = Application.StartupPath
    '---------------------------------------------------------------------------
    Public UsCamera As Short '0-No 1-Yes
    Public TimeSamling As Short '0-No 1-Yes
    Public TimerInterval As Short
    Public INIDirectory As String
    Public DistUnit As Short '0 -Meters 1-Kolometers 2-Miles
    Public GPSActiv As Boolean
    ''' <summary>
    ''' In VB.NET the trailing As clause types every name in the list, so both points here are
    ''' Single; the same holds for the other comma-separated declarations below.
    ''' </summary>
    Public PointX1, PointX2 As Single
    Public PointY1, PointY2 As Single
    ''' <summary>
    ''' Long is 64-bit in VB.NET, wider than the Integer used for the mouse coordinates.
    ''' </summary>
    Public KartXYHeight, KartXYWidth As Long
    Public KartH, KartW As Single
    Public deltaY_karta As Single
    Public deltaX_karta As Single
    Public deltaYpix As Single
    Public deltaXpix As Single
    Public MouseX1, MouseY1, MouseX2, MouseY2 As Integer
    Public NorthMin_mert, NorthMax_mert As Single
    Public EastingMin_mert, EastingMax_mert As Single
    Public DrawPoint1, DrawPoint2 As Boolean
    Public StrechPic As Boolean
    Public EastingY As Long
    Public NorthingX As Long
    Public PicturePathMap As String
    Public Distans As Double = 0
    Public LengthSyst As Integer = 0
    Public VelSyst As Integer = 0
    Public CompasValue As Integer = 0
    Public AltMLong As Integer = 0
    Public DrawMap As Integer
    Public GPSSpeed As Long = 0
    Public GPSE As Long = 0
    Public GPSN As Long = 0
    Public GPSHas As Single = 0
    Public GPSHae As Single = 0
    Public GPSHeading As Single = 0
    ''' <summary>
    ''' The integer literal 0 is converted implicitly, so GPSObj starts as the text "0" and not as
    ''' Nothing.
    ''' </summary>
    Public GPSObj As String = 0
    Public GPSPh As String = Nothing
    '-----------------------------------------------
    Public Total_distance_in_meters As Long
    Public DB_id As Integer
    Public SoursIndex As Integer
    Public WHProporz As Single
    Public ShowPanel As Boolean
    Public CartaLoad As Boolean
    Public IsbmpHere As Boolean = False
    Public HASL As Single
    Public HAE As Single
    Public GridLockal As String
    ''' <summary>
    ''' Starts as a one-element array holding 0, so Length is 1 and UBound is 0 before anything is
    ''' added, unlike the unsized arrays below.
    ''' </summary>
    Public DistansArray() As Long = New Long() {0}
    '---------------------------------------------------------
    Public ByMeters As Short
    Public BySec As Integer
    Public TimeMetr As Integer
    Public GPSLatitude As String
    Public GPSLong As String
    Public DefDir As String
    Public UseRadar As Short
    Public TrigerValue As Short
    Public CameraLoad As Boolean
    Public PanelLoad As Boolean
    Public DatumValue As Short
    Public GridValue As Short
    Public PortName As Short
    Public Bound As Short
    Public ErrorConnection As Boolean

    ''' <summary>
    ''' These unsized arrays are Nothing until they are assigned or ReDim'd, so reading Length or an
    ''' element before that throws.
    ''' </summary>
    Public LatPr() As Single
    Public LonPr() As Single
    Public Xpr() As Long
    Public Ypr() As Long
    Public DistPr() As String
    Public VelPr() As String
    Public IDpr() As Long
    Public Headingpr() As Single
    Public Haslpr() As Single
    Public HaePr() As Single
    Public ObjectPr() As String
    Public PhPr() As String

    ''' <summary>
    ''' The bound 10 gives 11 slots, and each slot is Nothing until a PictureBox is stored in it.
    ''' </summary>
    Public PictureObArray(10) As PictureBox
    Public AltMcort As Single
    Public LLShow As Integer
    Public Eq As Integer
    Public CartaLoaded As Boolean
    Public DoNotSerchMap As Boolean
    Public DBName As String
    Public NewProjectName As String
    Public GPSConnected As Boolean
    Public ShowGreed As Boolean
    Public ResizeORLoadMap As Boolean
    Public MapLibDir As String
    Public XYMapMode As Integer
    Public ShowTreeView As Boolean
    Public DB_Index As Integer
    ''' <summary>
    ''' Starts as String.Empty while the other string fields start as Nothing, so comparisons with
    ''' "" behave the same but Nothing checks do not.
    ''' </summary>
    Public FolderName As String = String.Empty
    Public File_Path As String
    Public FirstDB As String
    Public DB_NM As String
    Public AktivDB_Name As String
    Public AktivDB_isFirst As Boolean
    Public MapsArray() As String
    Public MapToRead As String
    Public FirstMapName As String
    Public EventIntervalN As Long
    Public TotalDist_vel As Single
    Public SelectedMapR As String
    Public Form1Load As Boolean
    Public TreeLoad As Boolean
    Public RRR As Single
    Public FindRes As Short
    Public DoPictur As Boolean
    Public RePaintMap As Boolean = False
    '=======================================
    Public TestNArray() As Long
    Public TestEArray() As Long
    Public ArIndex As Long
    Public ShowYArray() As Single
    Public ShowXArray() As Single
    Public startD As Boolean
    Public RecIndex As Integer
    Public Heading As Single
    Public Mettning As Boolean
    Public DistansIndex As Short
    Public DrawRuler As Boolean
    '----------------------------------
    Public FileINIDir As String
    Public SourseINIF As String
    ''' <summary>
    ''' As a Color structure it starts as Color.Empty, and the separate red, green and blue integers
    ''' below start at 0 independently of it.
    ''' </summary>
    Public SelColor As Color
    Public useRed As Integer
    Public useGreen As Integer
    Public useBlue As Integer
    Public TypeM As Short
    Public TypeX_s As Short
    Public TypeX_W As Short
    Public Big_el As Short
    Public Sm_el As Short
    Public Sxx As Short
    Public CanConnect As Boolean
    Public LMSS As Integer
    Public ObjFilePath As String
    Public ObjPic As Short
    Public ObjFolder As String
    Public ObjectsIndName As String
    Public ObjDBN As String
    Public OInd As Short
    Public ShowObject As Boolean
    Public DrawingObj As Short
    Public MapNameS As String
    Public ObjStart As Integer
    Public OblLibFileN As Integer
    Public ID_db As Long
    Public DrJid As Integer
    ''' <summary>
    ''' The bound 0 creates one element, so the array exists with Length 1 but its single entry is
    ''' Nothing.
    ''' </summary>
    Public Obj_ImageArray(0) As String
    Public VelString As String
    Public DistString_M As String
    Public ShowPhoto As Boolean
    Public CreateReport As Short
    Public MapReport As String
    Public MapName As String
    Public path_map As String
    ''' <summary>
    ''' The As clause types both MapX and MapY as Long.
    ''' </summary>
    Public MapX, MapY As Long
    Public SelIndRep As Long
    Public LatRap As String
    Public LonRap As String
    Public Xrap As String
    Public YRap As String
    Public HaslRap As String
    Public HaeRap As String
    Public HeadRap As String
    Public DisRap As String
    Public SpeedRap As String
    Public HTML_address As String
    Public Css_address As String
    Public Report_path As String
    Public Report_Name As String
    Public MapEx As Boolean
    Public WebAddress As String
    Public SelWind As Integer
    Public DataRaportPath As String
    Public RaportLoaded As Boolean
    Public NoPhotoImg As String
    Public NoMapImg As String
    Public UpStr As String
    Public PS_Notes As String
    Public RaportName As String
    ''' <summary>
    ''' ColorT and ColorText start as Color.Empty, and their text forms and RGB components below are
    ''' kept as separate fields.
    ''' </summary>
    Public ColorT As Color
    Public ColorText As Color
    Public TitelColor As String
    Public TextColor As String
    Public useRed_T As Integer
    Public useGreen_T As Integer
    Public useBlue_T As Integer
    Public useRed_Text As Integer
    Public useGreen_Text As Integer
    Public useBlue_Text As Integer
    Public screenGrab As Bitmap
    Public SearchIndex As Long
    Public SaveImagePath As String
    Public CancelMe_RaportName As Boolean
    Public DaysLeft As Integer
    Public RegisterOK As Boolean
    Public UnloadAllt As Boolean
    Public VertionNr As String
    Public MapHeight As Long
    Public MapWidth As Long
    ''' <summary>
    ''' These two start at -1, while MapHeight and MapWidth above default to 0, so the two pairs
    ''' differ until they are assigned.
    ''' </summary>
    Public MapH_G As Integer = -1
    Public MapW_G As Integer = -1
    Public FirstResice As Boolean
    Public GE As Short
    Public Sel_P_index As Long
    Public Photo_path_save As String
    Public ReportMap_name As String
    ''' <summary>
    ''' The explicit False matches the Boolean default.
    ''' </summary>
    Public Redraw_To_Report As Boolean = False
End Module
