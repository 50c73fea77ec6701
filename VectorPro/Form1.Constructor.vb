' Builds the main form, choosing English or Japanese culture from INI files before the designer
' controls are created, and declares the form-wide state shared by its other partial files. Field
' initializers run right after MyBase.New, so the INI reader and process path already exist when
' the constructor body reads settings. The body then picks the language, calls
' InitializeComponent, and only after that passes the choice on to the two impact controls.
Imports System.ComponentModel
Imports System.Globalization
Imports Leadtools
Imports Leadtools.Codecs

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' The wait cursor is set first so it shows while the INI files are read and the designer
        ' controls are built.
        Me.Cursor = Cursors.WaitCursor

        ' Both cultures start as en-US, so number and date parsing stays fixed unless the Japanese
        ' branch below replaces them.
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US", False)
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)

        ' This stops WinForms from raising errors when controls are touched from threads other
        ' than the one that made them.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ' The LEADTOOLS main imaging support is unlocked before InitializeComponent creates any
        ' controls that may use it.
        RasterSupport.Unlock(RasterSupportType.Main, "YOUR-LEADTOOLS-UNLOCK-KEY")

        ' Dir returns a file name only when certificates.ini exists, so any other result falls
        ' back to English.
        If Len(Dir(vpProcessPath & "\certificates.ini")) > 0 Then
            If INI.GetIniKeyValue(vpProcessPath & "\certificates.ini", "Languages", "Japanese", "") = "Enabled" Then
                ' If Japanese is enabled but the setup language is something else, CurrLanguage
                ' keeps the value its field initializer read from vpProcess.ini.
                If INI.GetIniKeyValue(vpProcessPath & "\vpProcess.ini", "Setup", "Language", "") = "Japanese" Then
                    Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("ja-JP", False)
                    Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP", False)
                    ' The UI culture gets a writable ja-JP copy whose decimal separator is forced
                    ' to a period, while CurrentCulture stays plain ja-JP.
                    Dim culture As CultureInfo = New CultureInfo(Threading.Thread.CurrentThread.CurrentUICulture.Name, True)
                    culture.NumberFormat.NumberDecimalSeparator = "."
                    Threading.Thread.CurrentThread.CurrentUICulture = culture
                    CurrLanguage = "Japanese"

                End If
            Else
                CurrLanguage = "English"
            End If
        Else
            CurrLanguage = "English"
        End If


        InitializeComponent()

        ' This runs after InitializeComponent because SAImpact1 and vImpact1 only exist once it
        ' has run.
        If CurrLanguage = "Japanese" Then
            SAImpact1.Show_Japanese = True
            vImpact1.Show_Japanese = True
        End If

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer components are disposed only on an explicit Dispose, not when the finalizer
        ' runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

#Region "Variables"

    Public SkillEng As String = ""
    'power pro
    Public WithEvents vd As New VectorData.vData
    Public CurrentShortNbr As Integer = 0
    Public CurrRecId As Integer = -1
    Public CurrSessionName As String = ""

    Public INIFile As String = "vpif.ini"

    Public vectorPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)

    Public vpINIFile As String = "vpProcess.ini"
    Public vpProcessPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) & "\Bratetec\vpProcess"

    Public StudentPath As String = ""

    Public MaxShots As Integer = 1
    Public currVisual As Integer = 1
    Public currVisualFitting As Integer = 1

    Public imagePath As String = Application.StartupPath & "\images"

    'Path to vectorPros instruction files
    Public VectorProINI As String = Application.StartupPath & "\VectorPro.ini"

    Public twoClickFlag As Boolean = False
    Public demoFlag As Boolean = False
    Public DoAnalysisFlag As Boolean = False
    Public INI As New cFileIni


    Public inProcess As Boolean = False

    Public ScoreType As String = ""
    Public ViewingSavedSession As Boolean = False


    ''' <summary>
    ''' This initializer depends on INI and vpProcessPath, so those fields must stay declared above
    ''' it.
    ''' </summary>
    Public CurrLanguage As String = INI.GetIniKeyValue(vpProcessPath & "\vpProcess.ini", "Setup", "Language", "")

    ''' <summary>
    ''' Falls back to "Right-handed" when the Handed key is missing.
    ''' </summary>
    Public Hand As String = INI.GetIniKeyValue(vpProcessPath & "\" & vpINIFile, "Setup", "Handed", "Right-handed")

    Public InstructionView As Boolean = True
    Public PracticeView As Boolean = True
    Public FittingView As Boolean = True
    Public ReportsView As Boolean = True
    Public OptionsView As Boolean = True
    Public VideoView As Boolean = True
    Public ViewsAvailable As Integer = 0

    Public psInfo2 As New ProcessStartInfo


    Dim XP_OS As Boolean = True

    Friend loadingDataFlag As Boolean = False
    Dim grdClickRowFlag As Boolean = False

    Dim ZoomFlag As Boolean = False          'for zooming 
    Dim ZoomFlagLoad As Boolean = False          'for zooming 

    'For PC Tag
    Friend lClubTag As String = "1"
    Dim lLessonTag As String = "1"

    'added 2-3
    Dim showCalcClub As Integer = 2
    Dim COMPortLazer As String = "COM4"
    Dim vProStarting As Boolean = False


    Dim fd As New frmDMsg
    Dim ShowMsg As Boolean = False
    Dim ZoomCnt As Integer = 0

    Dim frm As New frmMsg

    Dim resetDisplayFlag As Boolean = False
    ''' <summary>
    ''' Holds 2002 integers, indexed 0 through 2001.
    ''' </summary>
    Dim pt(2001) As Integer

    Dim WizardRunning As Boolean = False

    Friend ShowDefaultTriggerMsg As Boolean = True

    Dim MouseRow As Integer = 0

    Public VideoReady As Boolean = False   'set this when the video is capturing

    Public gvfileName As String = ""
    'pass to biomechanics
    'get value from video, to be set from analysis
    Public gTwoClick As Boolean = False


    Private tmrVideoCapture_cnt As Integer = 0

    'key words for units inside parenthesis
    Public distUnit As String = ""
    Public speedUnit As String = ""
#End Region

End Class
