' Declares the main MDI form's controls, the form-wide state they share, and the native entry
' points the form calls. Each control field is WithEvents, so methods with Handles clauses are
' attached automatically whenever the field is assigned. When the form is constructed, the field
' initializers run first, then InitializeComponent creates the controls. The capture-window
' message numbers are all offsets from one base constant. Dispose releases the designer's
' component container before the base form cleans itself up.
Imports System.Diagnostics
Imports System.Runtime.InteropServices

Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Graphics

Imports System.ComponentModel
Imports System.Diagnostics.Process
Imports System.Threading
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Compatibility
Imports GpsToolsNET
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.DataSet
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Web.UI
Imports System.Threading.Thread
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public rather than Friend, so code outside this assembly can also read and write this box.
    ''' </summary>
    Public WithEvents txtAnsw As System.Windows.Forms.TextBox
    Friend WithEvents mnuObject As System.Windows.Forms.ToolStripButton
    Friend WithEvents OPD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Obj_On1 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers may touch controls
    ''' directly without marshalling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tbNorth As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tbEast As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents imgO As System.Windows.Forms.ImageList
    Friend WithEvents Obj_Off As System.Windows.Forms.ToolStripButton
    Friend WithEvents MapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataTabelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhotoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddMapLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddObjectToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SaveMapAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MySaveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextFileFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CsvFileFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePhotoAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents RunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Add_Object As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' This timer and the two below are separate so that each can be enabled, disabled and given
    ''' its own interval on its own.
    ''' </summary>
    Friend WithEvents tmFix As System.Windows.Forms.Timer
    Friend WithEvents tmDist As System.Windows.Forms.Timer
    Friend WithEvents tmPanel As System.Windows.Forms.Timer
    Friend WithEvents AddDztFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDZT As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Public WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents btnReg As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents txtTrig As System.Windows.Forms.TextBox
    Public WithEvents TextBox3 As System.Windows.Forms.TextBox

    Private strFilePath As String
    Private lngFileFormat As ImageFormat
    Private connectionString As String
    Private Connected As Boolean

    ''' <summary>
    ''' Long is 64-bit. A Double assigned to it is rounded to the nearest whole number, with ties
    ''' going to the even value, so 2.5 becomes 2.
    ''' </summary>
    Dim LengthGPS As Long = 0 'Double 'прочитанное число из порта (число-длинна между датчиками)
    Dim R_mm As Long = 0 '(мм) Длинна от точки отсчета ровера до датчика в ИЦ
    Dim Rr_mm As Long = 0 '(мм) Радиус-расстояние между датчиками в ИЦ
    ''' <summary>
    ''' Being Long, these offsets keep whole metres only, and any fraction is lost by rounding.
    ''' </summary>
    Dim EastingY_dR As Long = 0
    Dim NorthingX_dR As Long = 0
    'высланное на румб в метрах и км, если выбрана метрическая система (м, км/ч.)
    Dim EastingY_do As Long = 0 '(м.) координаты точки М где виркает точка схода лучей DO
    ''' <summary>
    ''' Pairs with EastingY_do above, and is also a whole-metre Long.
    ''' </summary>
    Dim NorthingX_do As Long = 0 '(м.)
    Dim deltaX As Long
    Dim deltaY As Long
    Dim Ticks As Integer = 0
    ''' <summary>
    ''' This field is in centimetres while the value below is in metres, so 20 m corresponds to 2000
    ''' here.
    ''' </summary>
    Dim AktivateDistanse As Long ''расстояние в сантиметрах. При котором система датчиков активизируется.(устанавливается)
    ''' <summary>
    ''' Int16 limits this setting to 32767 metres.
    ''' </summary>
    Dim AktivateDistanseValue As Int16 = 20 '(м.)


    ''''''''''''''''''''''''''''
    ' если точку схода лучей прдвинуть на катет который равен расстоянию между датчиками, то луч на расстоянии Lin = AktivateDistance/1000  (м))
    ' пройдет через найденную точку ДО. Таким образом находится точка ДОИЦ от базовой точки а не от точки ДИ.
    ''''''''''''''''''''''''''''''''''


    Dim DataSendArray(3) As Byte
    Private Magn As Single
    ''Usiang for GPS begin test
    Private LonVal As Double
    Private LatVal As Double
    Private LatVal_do As Double
    Private LonVal_do As Double

    ''' <summary>
    ''' These Single work fields come in numbered sets (_1, _2, _3). Single keeps about seven
    ''' significant digits, so a value between 4,194,304 and 8,388,608 can only step in units of
    ''' 0.5.
    ''' </summary>
    Dim Stest As Single = 0
    Dim Stest2 As Single = 0
    Dim Xdo_1 As Single = 0
    Dim Xdo_2 As Single = 0
    Dim Ydo_1 As Single = 0
    Dim Ydo_2 As Single = 0
    Dim dX As Single = 0
    Dim dX_2 As Single = 0
    Dim dY As Single = 0
    Dim dY_2 As Single = 0
    Dim X_1 As Single = 0
    Dim X_2 As Single = 0
    Dim Y_1 As Single = 0
    Dim Y_2 As Single = 0
    Dim Distan1 As Single = 0
    Dim Distan2 As Single = 0

    Dim Stest3 As Single = 0
    Dim Xdo_3 As Single = 0
    Dim Ydo_3 As Single = 0
    Dim dX_3 As Single = 0
    Dim dY_3 As Single = 0
    Dim Distan3 As Single = 0
    Dim X_3 As Single = 0
    Dim Y_3 As Single = 0

    ''' <summary>
    ''' These are Single, unlike the Long fields EastingY_do and NorthingX_do, so these names keep
    ''' fractions that the Long ones drop.
    ''' </summary>
    Dim Northing_do As Single = 0
    Dim Easting_do As Single = 0
    Dim EastingY_do_ec As Long
    Dim NorthingX_do_ec As Long


    ''' <summary>
    ''' The S suffix makes the literal a Short (1024). Adding an Integer to it, as the constants
    ''' below do, widens the result to Integer, so for example WM_CAP_DRIVER_CONNECT is 1034.
    ''' </summary>
    Private Const WM_CAP_START As Int16 = &H400S
    Private Const WS_CHILD = &H40000000
    ''' <summary>
    ''' Window-style bits, meant to be combined with Or when a window is created.
    ''' </summary>
    Private Const WS_VISIBLE As Int32 = &H10000000

    Private Const WM_CAP_DRIVER_CONNECT = WM_CAP_START + 10
    Private Const WM_CAP_DRIVER_DISCONNECT = WM_CAP_START + 11
    Private Const WM_CAP_EDIT_COPY = WM_CAP_START + 30
    Private Const WM_CAP_SEQUENCE = WM_CAP_START + 62
    Private Const WM_CAP_FILE_SAVEAS = WM_CAP_START + 23

    Private Const WM_CAP_SET_SCALE = WM_CAP_START + 53
    Private Const WM_CAP_SET_PREVIEWRATE = WM_CAP_START + 52
    Private Const WM_CAP_SET_PREVIEW = WM_CAP_START + 50

    ''' <summary>
    ''' Flag bits for SetWindowPos that are combined with Or. NOMOVE (2), NOSIZE (1) and NOZORDER
    ''' (4) do not overlap, so any mix of them is a distinct value.
    ''' </summary>
    Private Const SWP_NOMOVE As Int16 = &H2S
    Private Const SWP_NOSIZE = 1
    Private Const SWP_NOZORDER As Int16 = &H4S
    Private Const HWND_BOTTOM = 1

    'local variable(s) to hold property value(s)
    Dim PathPicture As String

    Dim PictNom As Integer
    ''' <summary>
    ''' Stored as Integer to match the Integer hwnd parameters of the declarations below.
    ''' </summary>
    Dim hWnd As Integer

    ''''Bitmap saver
    Dim bmap As System.Drawing.Image
    ''''./Bitmap saver
    ''''Image Edit
    Dim curImage As System.Drawing.Image = Nothing
    Dim curFileName As String = Nothing
    Dim savedImageName As String

    ''' DataGrid Object List
    Private buttonPanel As New System.Windows.Forms.Panel
    ''' <summary>
    ''' Because of New, both buttons exist as soon as the form is constructed, even though neither
    ''' is created in InitializeComponent.
    ''' </summary>
    Private WithEvents addNewRowButton As New System.Windows.Forms.Button
    Private WithEvents deleteRowButton As New System.Windows.Forms.Button

    Dim objPos1 As New GpsToolsNET.Position()
    Dim objPos2 As New GpsToolsNET.Position()
    '''''./PrintGrid
    Dim WithEvents objParser As GpsToolsNET.NmeaParser
    ''' <summary>
    ''' Double here, while the speed below is Single.
    ''' </summary>
    Dim distance_in_meters As Double
    Private VelMetrSec As Single

    Dim CountTime As Long
    Dim TickStart As String
    Dim TickRes As Integer

    Dim GPS_sec As Long
    Dim GPS_sec_do As Long
    ' Has GPS read next time by gpsStatus O-FF =0 
    Dim GPSTime As String

    Dim SourseINI As String

    Dim TryStartGPS As Boolean

    Dim TestIndex As Long
    Dim FileSName As String
    Dim CanCon As Boolean
    Dim BoundR As Long

    ''' <summary>
    ''' In VB.NET a single As clause gives every listed name that type, so all three of these are
    ''' Int16.
    ''' </summary>
    Dim ObjStart, ObjEnd, ObjectsInLib As Int16
    ''' <summary>
    ''' GetTempFileName creates a uniquely named, zero-byte file on disk, so every new instance of
    ''' this form leaves a temp file behind unless it is deleted.
    ''' </summary>
    Dim workFile As String = My.Computer.FileSystem.GetTempFileName
    Dim LibObjN As String
    Dim TimeLimit As Int16
    ''' <summary>
    ''' Both names share the Single type through the one As clause.
    ''' </summary>
    Dim HASL_do, HAE_do As Single '- Hight of observed point above the sea level or above JGS-2000 (it need DGPS correction)
    Dim velosity As Single
    Dim NewDistans As Double

    ''' <summary>
    ''' Created with the SerialPort defaults of COM1, 9600 baud, no parity, 8 data bits and 1 stop
    ''' bit until those properties are changed.
    ''' </summary>
    Private WithEvents serialPort As New System.IO.Ports.SerialPort

    Dim ConnectNew As Boolean
    Dim BoolS As Boolean
    Dim DefaultIcon As String
    Private adapter As System.Data.OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Starts as True, so the first check of this flag sees the stopped state.
    ''' </summary>
    Dim StopFix As Boolean = True
    Dim countError As Integer = 0

    Private m_ChildFormNumber As Integer = 0


    ''' <summary>
    ''' The Ansi declaration binds to ShellExecuteA and marshals the strings as ANSI. A return value
    ''' of 32 or less means the call failed.
    ''' </summary>
    Private Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" ( _
    ByVal hwnd As Integer, _
    ByVal lpOperation As String, ByVal lpFile As String, _
    ByVal lpParameters As String, ByVal lpDirectory As String, _
    ByVal nShowCmd As Integer) As Integer
    ''' <summary>
    ''' VBByRefStr copies the native buffer back into the string, so each string must already be at
    ''' least cbName or cbVer characters long, for example Space(80) with 80. A driver index with no
    ''' driver installed returns False.
    ''' </summary>
    <DllImport("avicap32.dll", CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function capGetDriverDescriptionA( _
        ByVal wDriverIndex As Short, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszName As String, _
        ByVal cbName As Integer, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszVer As String, _
        ByVal cbVer As Integer) _
    As Boolean
    End Function
    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because until then those
    ''' fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is only non-Nothing when the designer created a container. Disposing it also
        ' disposes every component registered in that container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called on both paths, so the base form's resources are released even when disposing is
        ' False.
        MyBase.Dispose(disposing)
    End Sub

End Class
