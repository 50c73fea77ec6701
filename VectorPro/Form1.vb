' Declares the state of the main form: Win32 entry points for moving a borderless window and
' setting the process working-set bounds, the designer-placed controls, user and session fields,
' shot data, image codecs, timers and a mutex. The control fields are declared WithEvents, so
' handlers elsewhere in the class can bind through Handles clauses, and those handlers move to the
' new object whenever a field is reassigned. Fields declared without New, such as the codecs, the
' mutex and the practice form, stay Nothing until other code in the class creates them, so any
' member that uses them has to run after that point.
Imports Leadtools.Codecs
Imports Leadtools
Imports System.Drawing
Imports System.ComponentModel
Imports Leadtools.WinForms
Imports System.Data.OleDb
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form"

    'Variables for moving a window without border Style
    Friend Declare Function ReleaseCapture Lib "user32" Alias "ReleaseCapture" () As Integer
    ''' <summary>
    ''' Calls the ANSI SendMessageA entry point. Because lParam is ByRef, the address of the
    ''' caller's Integer is passed rather than its value, so a literal or a copy is what reaches the
    ''' window procedure.
    ''' </summary>
    Friend Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    ''' <summary>
    ''' Positions and sizes a window in screen pixels for a top-level window. A nonzero bRepaint
    ''' makes the window repaint after the move, and zero leaves the redraw to the caller.
    ''' </summary>
    Private Declare Function MoveWindow Lib "user32" (ByVal hwnd As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer
    ''' <summary>
    ''' Private, so only this class can change the working-set limits. The Integer sizes are byte
    ''' counts and the return value is nonzero on success.
    ''' </summary>
    Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, ByVal minimumWorkingSetSize As Integer, ByVal maximumWorkingSetSize As Integer) As Integer
    ''' <summary>
    ''' The Win32 hit-test code for a title bar. Passed as wParam of a non-client mouse-down message
    ''' after ReleaseCapture, it makes Windows treat a drag anywhere on the form as a caption drag.
    ''' With no As clause, the constant's type is inferred from the literal 2.
    ''' </summary>
    Friend Const HTCAPTION = 2

#End Region
#Region " Windows Form Designer generated code "

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents control field is Nothing until it is assigned. Assigning it attaches every
    ''' Handles-clause handler for that field to the new instance.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents grpCapSettings As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PicPenSession As System.Windows.Forms.PictureBox
    Friend WithEvents lActivity As System.Windows.Forms.Label
    Friend WithEvents lSkill As System.Windows.Forms.Label
    Friend WithEvents picNav As System.Windows.Forms.PictureBox
    Friend WithEvents lShotCnt As System.Windows.Forms.Label
    Friend WithEvents lShotMaxCnt As System.Windows.Forms.Label
    Friend WithEvents lscore As System.Windows.Forms.Label
    Friend WithEvents butSwish As System.Windows.Forms.Button
    Friend WithEvents picTitle As System.Windows.Forms.PictureBox
    Friend WithEvents lDecrCurrentShot As System.Windows.Forms.Label
    Friend WithEvents lincrCurrentShot As System.Windows.Forms.Label
    Friend WithEvents picOffLineDirectionAvg As System.Windows.Forms.PictureBox
    Friend WithEvents picOffLineDirection As System.Windows.Forms.PictureBox
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents lShowSkill2 As System.Windows.Forms.Label
    Friend WithEvents litem As System.Windows.Forms.Label
    Friend WithEvents lTotalDistanceAvg As System.Windows.Forms.Label
    Friend WithEvents lCarryOfflineAvg As System.Windows.Forms.Label
    Friend WithEvents lCarryDistanceAvg As System.Windows.Forms.Label
    Friend WithEvents lCustName As System.Windows.Forms.Label
    Friend WithEvents lCarryOffline As System.Windows.Forms.Label
    Friend WithEvents lCarryDistance As System.Windows.Forms.Label
    Friend WithEvents lTotalDistance As System.Windows.Forms.Label
    Friend WithEvents lGetUser As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents panPicBall As System.Windows.Forms.Panel
    Friend WithEvents picBall As System.Windows.Forms.PictureBox
    Friend WithEvents picMagSmall As System.Windows.Forms.PictureBox
    Friend WithEvents lPicBallMsg As System.Windows.Forms.Label
    Friend WithEvents picMag As System.Windows.Forms.PictureBox
    Friend WithEvents picDelete As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Uses the older ContextMenu type, while grdShotMenu further down uses ContextMenuStrip. The
    ''' two are separate menu systems and are attached through different control properties.
    ''' </summary>
    Friend WithEvents cmbItemMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' An ImageList hands out images by index or key, so any code that picks images by number
    ''' depends on the order in which the images were added.
    ''' </summary>
    Friend WithEvents ImageNavSm As System.Windows.Forms.ImageList
    Friend WithEvents imageCamera As System.Windows.Forms.ImageList
    Friend WithEvents ImageFlag As System.Windows.Forms.ImageList
    Friend WithEvents ImageButtons As System.Windows.Forms.ImageList
    Friend WithEvents imagePen As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents imageArrow As System.Windows.Forms.ImageList
    Friend WithEvents cmbSkillMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents imageNav As System.Windows.Forms.ImageList
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents panFitting As System.Windows.Forms.Panel
    Friend WithEvents panShotHistory As System.Windows.Forms.Panel
    Friend WithEvents picExcel As System.Windows.Forms.PictureBox
    Friend WithEvents panPractice As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panImpact As System.Windows.Forms.Panel
    Friend WithEvents panVideo As System.Windows.Forms.Panel
    Friend WithEvents picHalfSpeed As System.Windows.Forms.PictureBox
    Friend WithEvents picDrawCircle As System.Windows.Forms.PictureBox
    Friend WithEvents picDrawLine As System.Windows.Forms.PictureBox
    Friend WithEvents picStepForward As System.Windows.Forms.PictureBox
    Friend WithEvents picStepBackward As System.Windows.Forms.PictureBox
    Friend WithEvents picStop As System.Windows.Forms.PictureBox
    Friend WithEvents picPlay As System.Windows.Forms.PictureBox
    Friend WithEvents picReplay As System.Windows.Forms.PictureBox
    Friend WithEvents picLive As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' grdShot and grdAnal are C1FlexGrid controls, not standard WinForms grids, so their row and
    ''' column API comes from that library.
    ''' </summary>
    Friend WithEvents grdShot As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents panAnalysis As System.Windows.Forms.Panel
    Friend WithEvents picNavSm As System.Windows.Forms.PictureBox
    Friend WithEvents txtSideAngle As System.Windows.Forms.TextBox
    Friend WithEvents txtSideSpin As System.Windows.Forms.TextBox
    Friend WithEvents txtBackSpin As System.Windows.Forms.TextBox
    Friend WithEvents txtBallSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lOffline As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lCarry As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents llaunchAngle As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lspinRate As System.Windows.Forms.Label
    Friend WithEvents butAnalyze As System.Windows.Forms.Button
    Friend WithEvents txtLaunch As System.Windows.Forms.TextBox
    Friend WithEvents cmbAnalysis As System.Windows.Forms.ComboBox
    Friend WithEvents lTotalDist As System.Windows.Forms.Label
    Friend WithEvents panImpactFitting As System.Windows.Forms.Panel
    Friend WithEvents grdAnal As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ImageView As System.Windows.Forms.ImageList
    Friend WithEvents picTab As System.Windows.Forms.PictureBox
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents lPracticeInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Player1 is typed by the cPlayer assembly, so its events are available to Handles clauses
    ''' only through this WithEvents field.
    ''' </summary>
    Friend WithEvents Player1 As cPlayer.player

    Friend WithEvents RImage1 As System.Windows.Forms.RImage
    Friend WithEvents lStatus As System.Windows.Forms.Label
    Friend WithEvents lClubSpeed As System.Windows.Forms.Label
    ''' <summary>
    ''' These four fields are TextBox controls, unlike the Label fields around them. Code that
    ''' treats them as Label will not compile.
    ''' </summary>
    Friend WithEvents lLaunch As System.Windows.Forms.TextBox
    Friend WithEvents lBackSpin As System.Windows.Forms.TextBox
    Friend WithEvents lSideSpin As System.Windows.Forms.TextBox
    Friend WithEvents lsideAngle As System.Windows.Forms.TextBox
    Friend WithEvents RImage2 As System.Windows.Forms.RImage
    Friend WithEvents RImage3 As System.Windows.Forms.RImage
    Friend WithEvents RImage4 As System.Windows.Forms.RImage
    Friend WithEvents RImage5 As System.Windows.Forms.RImage
    Friend WithEvents lSideAngleTxt As System.Windows.Forms.Label

    Friend WithEvents trkPosition As System.Windows.Forms.TrackBar
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents profileFitting As cProfile.profile
    Friend WithEvents ProfileInstruction As cProfile.profile

    Friend WithEvents panInstruction As System.Windows.Forms.Panel
    Friend WithEvents lBallSpeed As System.Windows.Forms.Label
    Friend WithEvents lSpeed As System.Windows.Forms.Label
    ''' <summary>
    ''' The field name CVideo matches its namespace's type name. Inside this class, the unqualified
    ''' name refers to the field.
    ''' </summary>
    Friend WithEvents CVideo As cVideo.cVideo

    Friend WithEvents loptions As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents picAppNameEng As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents panOptions As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents butCancelCamera As System.Windows.Forms.Button
    Friend WithEvents chkUsingVideo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbPreRoll As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbClipLength As System.Windows.Forms.ComboBox
    Friend WithEvents butOkOptions As System.Windows.Forms.Button


    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' These pic-prefixed fields are Label controls, not PictureBox controls. Only Label members
    ''' such as Image and Text apply to them.
    ''' </summary>
    Friend WithEvents picSpin As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents picClub As System.Windows.Forms.Label
    Friend WithEvents picProfile As System.Windows.Forms.Label
    Friend WithEvents picShot As System.Windows.Forms.Label

    Friend WithEvents picLaunchLab As System.Windows.Forms.Label
    Friend WithEvents lSideSpinTxt As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' cp holds the cPractice control, and its events reach this form through the WithEvents
    ''' binding.
    ''' </summary>
    Friend WithEvents cp As cPractice.cPractice

    Friend WithEvents butScr As System.Windows.Forms.Button
    Friend WithEvents butImage As System.Windows.Forms.Button
    ''' <summary>
    ''' ShowDialog on this dialog returns DialogResult.OK only when the user confirms a file. Any
    ''' other result means FileName should not be used.
    ''' </summary>
    Friend WithEvents OpenDiag As System.Windows.Forms.OpenFileDialog

    Friend WithEvents TimerScr As System.Windows.Forms.Timer

    Friend WithEvents butTBarVisible As System.Windows.Forms.Button

    Friend WithEvents lmsgTerminatedJ As System.Windows.Forms.Label
    Friend WithEvents lmsgTerminated2 As System.Windows.Forms.TextBox

#End Region

    ' string used for ini files that need processing before running capture

    ' end ini string

#Region "public vars "
    ''' <summary>
    ''' Private and declared without an initializer, so it is Nothing until this class assigns it.
    ''' </summary>
    Private annVideoFileName As String
    ' Holds data for camera settings.. which view which camera.


    ' used for data bases..these values go  into the session table        
    Friend uName As String
    ''' <summary>
    ''' Int32 is the same type as Integer, and these ID fields start at 0 until set. Because they
    ''' are Friend, other code in the assembly can read and change them.
    ''' </summary>
    Friend uNameID As Int32
    Friend uSessionID As Int32
    Friend uAddr As String
    Friend uCity As String
    Friend uState As String
    Friend uZip As String
    Friend uPhone As String
    Friend uEmail As String

    ' used for data bases.. end

    ' file path of student files

    'number max shots indicates the number of dimensions of the array


    Friend sShotData() As shotData

    '=============================
    ' current shot data
    Private currentStudentFileName As String


    'flags

    ' ini

    ' ran on loading shot data

    Private AnnotationPlayerFlag As Boolean

    ''' <summary>
    ''' Starts as Nothing. A RasterCodecs instance must be created before any image load or save
    ''' goes through this field.
    ''' </summary>
    Private codecs As RasterCodecs


    ' set when viewing  saved session

    'Game vars

    Friend myProcess2 As Process
#End Region


    ''' <summary>
    ''' Dim at class level is Private, so f is visible only inside Form1 and stays Nothing until a
    ''' frmPractice is assigned.
    ''' </summary>
    Dim f As frmPractice



    ''' <summary>
    ''' Created with the form because of As New. A WinForms Timer starts disabled and raises Tick on
    ''' the UI thread, so its handler may touch controls directly.
    ''' </summary>
    Friend WithEvents TmrVectorConnected As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Declared without New, so it is Nothing until created. A Mutex belongs to the thread that
    ''' acquired it and must be released on that same thread.
    ''' </summary>
    Dim VectorDataReady As System.Threading.Mutex


    ''' <summary>
    ''' Private, uninitialized reference of type Weather, which holds Nothing until assigned.
    ''' </summary>
    Private Wether As Weather
    'Objects
    Friend WithEvents Club_Sensor As New ClubSensor.ClubSensor
    ''' <summary>
    ''' Numeric and Boolean fields here start at 0 and False, and String fields start as Nothing.
    ''' Code reading them before they are loaded sees those defaults.
    ''' </summary>
    Private DoReportDef As Integer
    Private ShowUIDef As Integer
    Friend Default_Hand As String
    Private statcnt As Integer
    Friend frmRpt As frmReports
    Friend CenterPt As Integer
    Friend TriggerDefault As Boolean

    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch controls. ProgressChanged and
    ''' RunWorkerCompleted return to the UI thread when the worker is started from it.
    ''' </summary>
    Friend WithEvents IntroBackgroundWorker1 As BackgroundWorker
    Friend WithEvents grdShotMenu As ContextMenuStrip
    Friend WithEvents delShot As ToolStripMenuItem
    Friend WithEvents ts As ToolStrip
    Friend WithEvents butCamera As ToolStripButton
    Friend WithEvents butExit As ToolStripButton
    Friend WithEvents butReports As ToolStripButton
    ''' <summary>
    ''' A ToolStripDropDownButton opens its DropDownItems, such as the preference and configuration
    ''' entries below, instead of raising a plain click action.
    ''' </summary>
    Friend WithEvents butOptions As ToolStripDropDownButton
    Friend WithEvents PreferencesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpdateCompanyInformationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ApplicationConfigurationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetMicrophoneSensitivityToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As ToolStripDropDownButton
    Friend WithEvents VectorProHelpToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The three trigger levels are separate menu items, so any exclusive checking among them has
    ''' to be done in code.
    ''' </summary>
    Friend WithEvents TriggerHigh As ToolStripMenuItem
    Friend WithEvents TriggerMedium As ToolStripMenuItem
    Friend WithEvents TriggerLow As ToolStripMenuItem
    Friend WithEvents lvideoPic As Label
    Friend WithEvents menuSetupWizard As ToolStripMenuItem
    Friend WithEvents ShowAdvanceModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents panEngine As Panel
    Friend WithEvents butMin As Button
    ''' <summary>
    ''' A ToolStripLabel shows text on the tool strip without taking focus.
    ''' </summary>
    Friend WithEvents lvpConnected As ToolStripLabel
    Friend WithEvents butReset As ToolStripButton
    Friend WithEvents TipStudent As ToolTip
    ''' <summary>
    ''' A second WinForms Timer, and like TmrVectorConnected it ticks on the UI thread. Unlike that
    ''' timer it is not created with New, so it stays Nothing until assigned.
    ''' </summary>
    Friend WithEvents tmrVideoCapture As System.Windows.Forms.Timer
    ''' <summary>
    ''' vImpact1 and SAImpact1 are two separate instances of the same Impact type, so each raises
    ''' its own events to its own Handles clauses.
    ''' </summary>
    Friend WithEvents vImpact1 As cImpact.Impact
    Friend WithEvents SAImpact1 As cImpact.Impact
    ''' <summary>
    ''' The last control field declared. Like the others it is Friend, so other types in the
    ''' assembly can set its text directly.
    ''' </summary>
    Friend WithEvents txtDescendingAngle As System.Windows.Forms.TextBox
    Friend WithEvents AboutVectorProToolStripMenuItem As ToolStripMenuItem

End Class
