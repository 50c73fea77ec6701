' Reads swing and ball data from up to three serial-port sensors and exposes the parsed values as
' COM-visible properties on a form-derived class. Callers pick ports through the Com_Port_*
' setters, which open the SerialPort objects. Each port's DataReceived handler waits for a minimum
' byte count, then the matching Process_* routine scans the buffered bytes for a frame, fills one
' private record and sets a per-sensor ready flag; two of the three routines also raise ClubData.
' Parsing happens only while SecurityPassed is True, which the Company_* setters establish through
' ChkSecurity against the table filled in the constructor; until then incoming bytes are
' discarded. A shared timer clears all ready flags a set delay after a packet starts it, so a flag
' means a recent reading rather than a latched one.
Imports System.IO.Ports

<Microsoft.VisualBasic.ComClass("81AA9091-D933-44dd-A107-F01BC9B55785", "5B6CF807-F384-4b5f-9A2A-1DB904C14A23", "59836592-9500-40da-81EE-2C7D3733036A")> _
Public Class ClubSensor
	Inherits System.Windows.Forms.Form

#Region "COM GUIDs"
	Public Const ClassId As String = "81AA9091-D933-44dd-A107-F01BC9B55785"
	Public Const InterfaceId As String = "5B6CF807-F384-4b5f-9A2A-1DB904C14A23"
	Public Const EventsId As String = "59836592-9500-40da-81EE-2C7D3733036A"
#End Region

#Region "UDT STRUCTURES"
	''' <summary>
	''' Parsed form of one 18-byte frame, filled by Process_GolfTek_Data from fixed offsets after
	''' the 'g' start byte. Offset 2 is never read, and Nbr_Of_Bytes holds the count of bytes that
	''' were buffered rather than a value taken from the frame.
	''' </summary>
	Private Structure GolfTek_Serial
		Dim SOT As Byte          ' Start of Transmission (ASCII 'g')
		Dim Packet_Format As Integer ' (currently 1), reserved for future use
		Dim Nbr_Of_Bytes As Integer  ' Total number of bytes in this message
		Dim ClubSpeedMPH As Integer  ' In Miles per Hour
		Dim Ball_Carry_Yds As Integer ' in Yards
		Dim Club_Face_BeforeImpact_Angle As Double ' in Degrees before Face rotates
		Dim Club_Face_BeforeImpact_OpenClosed As String
		Dim Club_Face_Impact_OpenClosed As String
		Dim Club_Face_Impact_Angle As Double ' in Degrees
		Dim Club_SwingPath As String ' Inside to Out or Outside to In
		Dim Club_SwingAngle As Integer '0-90 degrees, see Club_SwingPath for [In | Out] Path
		Dim Tempo As Double   'time to backswing top / time to impact
		Dim ImpactPoint As Integer   '0 = maximum bottom, 100 = maximum top
		Dim ClubSpeedFPS As Integer  ' in Feet per Second
		Dim BallSpeedFPS As Integer  ' in Feet per Second
		Dim Handed_Right_Left As String ' Which hand is set
		Dim CheckSum As Integer      ' mod 256 LSB
		Dim EOT As Integer           ' End of Transmission (ASCII CR) sent if check sums
		Dim OptionalData As String	'Club and Ball Data if available
	End Structure

	''' <summary>
	''' Parsed form of one 13-byte frame. The speed fields hold raw ASCII digit codes, and the
	''' direction fields are Strings that hold a byte's decimal text (byte 43 is stored as "43"), so
	''' the readers turn them back into characters with Chr.
	''' </summary>
	Private Structure SwingMat
		Dim SOT As Byte          ' Start of Transmission (ASCII 'g')
		Dim Packet_Format As Integer ' (currently 1), reserved for future use
		Dim Nbr_Of_Bytes As Integer  ' Total number of bytes in this message
		Dim AnalyzerID As Integer ' Junk character
		Dim BallSpeed100 As Integer
		Dim BallSpeed10 As Integer
		Dim BallSpeed1 As Integer
		Dim BallSpeed110 As Integer
		Dim BallDirection As String
		Dim BallDirectionAngle10 As String
		Dim BallDirectionAngle1 As String
		Dim CheckSum As Integer      ' mod 256 LSB
		Dim EOT As Integer           ' End of Transmission (ASCII CR) sent if check sums
	End Structure

	''' <summary>
	''' Layout named after four tick bytes; Process_Lazer_Data reads four ASCII hex digits into
	''' local variables instead of filling this record.
	''' </summary>
	Private Structure Lazer
		Dim Tick1 As Byte    'TP = 4 / ( ( Tick1*256 + Tick2 ) * 5.636*10^-7 )
		Dim Tick2 As Byte
		Dim Tick3 As Byte
		Dim Tick4 As Byte
	End Structure

	''' <summary>
	''' Values are ASCII codes, so Chr(CurrentHand) yields the single character written to the port:
	''' 82 gives "R", 76 gives "L".
	''' </summary>
	Private Enum Hand
		Right = 82 ' R
		Left = 76 ' L
	End Enum

	''' <summary>
	''' Values identify the source in the ClubData event and select, through Set_Sensor, which
	''' getters return live data.
	''' </summary>
	Public Enum Sensor
		GolfTek = 1
		BrateTec_Sensor_Mat = 2
		Lazer = 3
	End Enum

#End Region
	''' <summary>
	''' Fills all 15 slots of CurrentSec (indices 0 to 14), which is the whole table ChkSecurity
	''' searches; a new licence entry needs the array bound raised as well as a block here.
	''' </summary>
	Public Sub New()
		MyBase.New()

		TmrResetDataReady.Interval = 2000
		CurrentSec(0).CompanyName = "Hot Fenralin"
		CurrentSec(0).CompanyApplicationName = "XXXX" 'DO NOT REMOVE
		CurrentSec(0).LicenseKey = "LICENSE_KEY_PLACEHOLDER_00"
		CurrentSec(0).ExpDate = "1/1/2008"
		CurrentSec(0).RequireApplicationName = True

		CurrentSec(1).CompanyName = "Mibetia"
		CurrentSec(1).CompanyApplicationName = "Mibetia fitting" 'DO NOT REMOVE
		CurrentSec(1).LicenseKey = "LICENSE_KEY_PLACEHOLDER_01"
		CurrentSec(1).ExpDate = "4/1/2008"
		CurrentSec(1).RequireApplicationName = True

		CurrentSec(2).CompanyName = "Family Golf"
		CurrentSec(2).CompanyApplicationName = "XXXX" 'DO NOT REMOVE
		CurrentSec(2).LicenseKey = "LICENSE_KEY_PLACEHOLDER_02"
		CurrentSec(2).ExpDate = "1/1/2008"
		CurrentSec(2).RequireApplicationName = False

		CurrentSec(3).CompanyName = "V1 Golf"
		CurrentSec(3).CompanyApplicationName = "XXXX" 'DO NOT REMOVE
		CurrentSec(3).LicenseKey = "LICENSE_KEY_PLACEHOLDER_03"
		CurrentSec(3).ExpDate = "1/1/2008"
		CurrentSec(3).RequireApplicationName = True

		CurrentSec(4).CompanyName = "Golf Works"
		CurrentSec(4).CompanyApplicationName = "AGS_LM_Vector" 'DO NOT REMOVE
		CurrentSec(4).LicenseKey = "LICENSE_KEY_PLACEHOLDER_04"
		CurrentSec(4).ExpDate = "4/1/2008"
		CurrentSec(4).RequireApplicationName = True

		CurrentSec(5).CompanyName = "BrateTec"
		CurrentSec(5).CompanyApplicationName = "VectorPro"
		CurrentSec(5).LicenseKey = "LICENSE_KEY_PLACEHOLDER_05"
		CurrentSec(5).ExpDate = "1/1/2099"
		CurrentSec(5).RequireApplicationName = False

		CurrentSec(6).CompanyName = "BrateTecvpSampleVB"
		CurrentSec(6).CompanyApplicationName = "vpSampleVB"
		CurrentSec(6).LicenseKey = "LICENSE_KEY_PLACEHOLDER_06"
		CurrentSec(6).ExpDate = "1/1/2099"
		CurrentSec(6).RequireApplicationName = True

		CurrentSec(7).CompanyName = "BrateTecvpSampleVBcs"
		CurrentSec(7).CompanyApplicationName = "vpSampleVBcs"
		CurrentSec(7).LicenseKey = "LICENSE_KEY_PLACEHOLDER_07"
		CurrentSec(7).ExpDate = "1/1/2099"
		CurrentSec(7).RequireApplicationName = True

		CurrentSec(8).CompanyName = "BrateTecvpSampleC++"
		CurrentSec(8).CompanyApplicationName = "vpSampleC++"
		CurrentSec(8).LicenseKey = "LICENSE_KEY_PLACEHOLDER_08"
		CurrentSec(8).ExpDate = "1/1/2099"
		CurrentSec(8).RequireApplicationName = True

		CurrentSec(9).CompanyName = "BrateTecvpSampleC++cs"
		CurrentSec(9).CompanyApplicationName = "vpSampleC++cs"
		CurrentSec(9).LicenseKey = "LICENSE_KEY_PLACEHOLDER_09"
		CurrentSec(9).ExpDate = "1/1/2099"
		CurrentSec(9).RequireApplicationName = True

		CurrentSec(10).CompanyName = "Dorbetor"
		CurrentSec(10).CompanyApplicationName = "vpDorbetor"
		CurrentSec(10).LicenseKey = "LICENSE_KEY_PLACEHOLDER_10"
		CurrentSec(10).ExpDate = "4/1/2008"
		CurrentSec(10).RequireApplicationName = True

		CurrentSec(11).CompanyName = "SolteRen"
		CurrentSec(11).CompanyApplicationName = "SolteRen Fitting System"
		CurrentSec(11).LicenseKey = "LICENSE_KEY_PLACEHOLDER_11"
		CurrentSec(11).ExpDate = "4/1/2008"
		CurrentSec(11).RequireApplicationName = True

		CurrentSec(12).CompanyName = "FenvaVo"
		CurrentSec(12).CompanyApplicationName = "UploadMgr2"
		CurrentSec(12).LicenseKey = "LICENSE_KEY_PLACEHOLDER_12"
		CurrentSec(12).ExpDate = "7/1/2008"
		CurrentSec(12).RequireApplicationName = True

		CurrentSec(13).CompanyName = "Ping, Inc."
		CurrentSec(13).CompanyApplicationName = "ping.afs"
		CurrentSec(13).LicenseKey = "LICENSE_KEY_PLACEHOLDER_13"
		CurrentSec(13).ExpDate = "1/1/2011"
		CurrentSec(13).RequireApplicationName = True

		CurrentSec(14).CompanyName = "BrateTecvpSim"
		CurrentSec(14).CompanyApplicationName = "vpSim"
		CurrentSec(14).LicenseKey = "LICENSE_KEY_PLACEHOLDER_14"
		CurrentSec(14).ExpDate = "11/1/2008"
		CurrentSec(14).RequireApplicationName = True

	End Sub

	Private SizeOfClub As Double = 0.0
	Private SendCOM As Boolean = False

	Private COMPort_SensorMat As String
	Private COMPort_GolfTek As String
	Private COMPort_Lazer As String

	''' <summary>
	''' sp carries the mat sensor at 9600 baud and also receives the hand-setting characters;
	''' sp_GolfTek defaults to 9600 and sp_Lazer is opened at 19200. WithEvents ties each to its
	''' DataReceived handler below.
	''' </summary>
	Private WithEvents sp As New SerialPort
	Private WithEvents sp_GolfTek As New SerialPort
	Private WithEvents sp_Lazer As New SerialPort
	''' <summary>
	''' A System.Timers.Timer raises Elapsed on a thread-pool thread, as SerialPort raises
	''' DataReceived on a secondary thread, so the ready flags are written from threads other than
	''' the UI thread.
	''' </summary>
	Private WithEvents TmrResetDataReady As New Timers.Timer(2000)
	'Get the data read from the serial port
	Private Club_Data1 As GolfTek_Serial
	Private Club_Data2 As SwingMat
	Private Club_Data3 As Lazer 'Lazer Sensor uses GolfTEK Data

	''' <summary>
	''' Last accepted laser speed; it keeps its old value when a reading falls outside the accepted
	''' range.
	''' </summary>
	Private Club_Speed_LazerFPS As Double = 0
	Private Club_Mass As Double = 200 '200 used as default
#Region "Club Class Constants"
	Public Const Mph2fps As Double = 1.4667
	Public Const Mph2Kph As Double = 1.6093
	Public Const Mph2Mps As Double = 0.44704
	Public Const yds2mtrs As Double = 0.9144
	Public Const mtrs2yds As Double = 1.0936

	Public Const fps2Mps As Double = 0.3048
	Public Const fps2Kph As Double = 1.0972
	Public Const fps2Mph As Double = 0.6818

	Public Const Kph2fps As Double = 0.91134
	Public Const Mps2fps As Double = 3.2808
#End Region


	Private BallBackSpin_Estimated = 2000
	Private CurrentHand As Hand = Hand.Right
	Private LicenseMsgShow As Boolean = True
	''' <summary>
	''' DataReady is False whenever ErrorMsg explains a rejection; ErrorMsg may begin with a line
	''' break because messages are appended with vbCrLf.
	''' </summary>
	Public Event ClubData(ByVal DataReady As Boolean, ByVal ErrorMsg As String, ByVal SensorType As Sensor)
	Dim ProcObj As New System.Diagnostics.Process()
	Dim SecurityPassed As Boolean = False

	''' <summary>
	''' Set True by a processed packet and cleared by the timer, by Reset_All_DataReady_Flags or by
	''' a rejected packet.
	''' </summary>
	Private Data_Ready_Sensor_Mat As Boolean = False
	Private Data_Ready_GolfTek As Boolean = False
	Private Data_Ready_Lazer As Boolean = False

#Region "SEND trigger to  Vector Pro"
	''' <summary>
	''' Held as Integer but read and written through the Sensor-typed Set_Sensor property; several
	''' getters return live data only when it matches their sensor.
	''' </summary>
	Private Selected_Sensor As Integer = Sensor.BrateTec_Sensor_Mat
	<System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True, _
EntryPoint:="SendMessage")> _
	Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal s As Integer) As Integer
	End Function

	Private Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer

	Private vpPtr As IntPtr
	''' <summary>
	''' SendTriggerMsg uses this value as the window message id; the SetVPHwnd setter replaces it
	''' with a registered id.
	''' </summary>
	Private msgId As Integer = 22

	Property SetVPHwnd() As IntPtr
		Get
			Return vpPtr
		End Get
		Set(ByVal Value As IntPtr)
			vpPtr = Value
			' The same string yields the same message id in every process. Until this setter
			' runs, msgId keeps its initial value.
			msgId = RegisterWindowMessage("vpMsg")
		End Set
	End Property

	''' <summary>
	''' SendMessage blocks until the target window has handled the message, so a slow receiver
	''' delays the laser DataReceived handler that calls this.
	''' </summary>
	Private Sub SendTriggerMsg()
		SendMessage(vpPtr, msgId, 0, 222)
	End Sub
#End Region


	''' <summary>
	''' The caller's credentials, compared with the CurrentSec entries by ChkSecurity.
	''' </summary>
	Private Security As New sSecurity
	Private Structure sSecurity
		Dim CompanyName As String
		Dim CompanyApplicationName As String
		Dim LicenseKey As String
		Dim ExpDate As String
		Dim RequireApplicationName As Boolean
	End Structure

	''' <summary>
	''' Each of the three Company_* setters reruns ChkSecurity once all three values are non-empty,
	''' so they can be set in any order and the check runs on whichever assignment completes the
	''' set.
	''' </summary>
	Property Company_Name() As String
		Get
			Return Security.CompanyName
		End Get
		Set(ByVal Value As String)
			Security.CompanyName = Value
			' The non-short-circuit And evaluates all three Len calls; Len of Nothing is 0, so
			' unset fields simply block the check.
			If Len(Security.CompanyName) > 0 And Len(Security.CompanyApplicationName) > 0 And Len(Security.LicenseKey) > 0 Then
				Call ChkSecurity()
			End If
		End Set
	End Property

	Property Company_Application_Name() As String
		Get
			Return Security.CompanyApplicationName
		End Get
		Set(ByVal Value As String)
			Security.CompanyApplicationName = Value
			If Len(Security.CompanyName) > 0 And Len(Security.CompanyApplicationName) > 0 And Len(Security.LicenseKey) > 0 Then
				Call ChkSecurity()
			End If
		End Set
	End Property

	Property Company_License_Key() As String
		Get
			Return Security.LicenseKey
		End Get
		Set(ByVal Value As String)
			Security.LicenseKey = Value
			If Len(Security.CompanyName) > 0 And Len(Security.CompanyApplicationName) > 0 And Len(Security.LicenseKey) > 0 Then
				Call ChkSecurity()
			End If
		End Set
	End Property

	Private CurrentSec(14) As sSecurity
	''' <summary>
	''' Sets SecurityPassed from the caller's credentials and the process list. A company name not
	''' found in the table leaves SecurityPassed unchanged, and SecurityDateChk is called only on
	''' the paths that reach a key and expiry comparison.
	''' </summary>
	Private Sub ChkSecurity()
		Dim i As Integer
		Dim MATCHGOOD As Boolean = False
		Dim processlist() As Process
		processlist = Process.GetProcesses()

		Dim bFound As Boolean = False
		' Exact, case-sensitive name match; on success i is left at the matching entry.
		For i = 0 To UBound(CurrentSec)
			If Security.CompanyName = CurrentSec(i).CompanyName Then
				bFound = True
				Exit For
			End If
		Next

		If bFound = True Then

			' Entries flagged this way additionally need one of the table's application names to
			' be running as a process.
			If CurrentSec(i).RequireApplicationName = True Then
				' Reuses i, so after this loop i points at the table entry whose application name
				' matched a running process, and the checks below use that entry.
				For i = 0 To UBound(CurrentSec) 'loop for app names
					For x = 0 To UBound(processlist)
						' Process names are compared case-insensitively, with or without a
						' ".vshost" suffix, so "VPSIM" and "vpsim.vshost" both match the entry
						' "vpSim".
						If LCase(CurrentSec(i).CompanyApplicationName) = LCase(processlist(x).ProcessName) Or LCase((CurrentSec(i).CompanyApplicationName) & ".vshost") = LCase(processlist(x).ProcessName) Then
							MATCHGOOD = True
							Exit For
						End If
					Next
					If MATCHGOOD = True Then
						Exit For 'had a match so break the loop
					End If
				Next
				' With no running process matching any application name, the check fails
				' regardless of key or date.
				If MATCHGOOD = True Then
					'Check Date
					If LCase(Security.CompanyName) = LCase(CurrentSec(i).CompanyName) And Security.LicenseKey = CurrentSec(i).LicenseKey Then
						If CurrentSec(i).ExpDate >= Now() Then
							SecurityPassed = True
						End If
						Call SecurityDateChk(CurrentSec(i).ExpDate)
					End If
				Else
					SecurityPassed = False
				End If
			Else
				' For entries without the process requirement, only the key and the expiry are
				' compared.
				If CurrentSec(i).LicenseKey = Security.LicenseKey And CurrentSec(i).ExpDate >= Now() Then
					SecurityPassed = True
				Else
					SecurityPassed = False
				End If
				Call SecurityDateChk(CurrentSec(i).ExpDate)
			End If
		End If ' end bfound

	End Sub

	''' <summary>
	''' Shows at most one licence dialog per instance, because LicenseMsgShow is cleared on the
	''' first call even when no dialog is needed.
	''' </summary>
	Private Sub SecurityDateChk(ByVal CompanyDate As String)
		Dim DayLeft As Integer
		If LicenseMsgShow = True Then
			LicenseMsgShow = False
			' Day count from now to the expiry date; for example, an expiry 12 days away gives 12
			' and a warning, one 40 days away gives no dialog, and a past date gives a negative
			' count and the expired message.
			DayLeft = DateDiff(DateInterval.DayOfYear, Date.Now(), CDate(CompanyDate))
			If DayLeft < 30 Then
				If DayLeft < 0 Then
					MsgBox(Security.CompanyName & " Vector Pro license has expired. Please contact " & Security.CompanyName & " for assistance.", MsgBoxStyle.Critical, "License Expiration")
				Else
					MsgBox(Security.CompanyName & " Vector Pro license will expire in " & CStr(DayLeft) & " days", MsgBoxStyle.Critical, "License Expiration Warning")
				End If
			End If
		End If
	End Sub


	''' <summary>
	''' Only changes which getters return data; it does not open, close or switch any port.
	''' </summary>
	Public Property Set_Sensor() As Sensor
		Get
			Return Selected_Sensor
		End Get
		Set(ByVal Value As Sensor)
			Selected_Sensor = Value
		End Set
	End Property

	''' <summary>
	''' Returns False on any exception, for example a missing or busy port. A port already open
	''' is closed first (PortName can't be assigned while it is open), so it can be switched.
	''' </summary>
	Private Function SetComPort(ByRef sp1 As SerialPort, ByVal COMPort As String, Optional ByVal BaudRate As Integer = 9600) As Boolean
		' Perform port initialization
		Try
			If sp1.IsOpen Then sp1.Close()
			sp1.PortName = COMPort
			sp1.BaudRate = BaudRate
			sp1.Parity = Parity.None
			sp1.DataBits = 8
			sp1.StopBits = StopBits.One
			If Not sp1.IsOpen Then
				sp1.Open()
			End If
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function


	''' <summary>
	''' Records the hand and writes "R" on the mat sensor port; if that port is not open, Write
	''' throws and a message box is shown.
	''' </summary>
	Public Sub Set_HandRight()
		Try
			CurrentHand = Hand.Right
			sp.Write(Chr(CurrentHand)) ' R
		Catch ex As Exception
			MsgBox("Unable to Set Right Hand" & vbCrLf & vbCrLf & Err.Description)
		End Try
	End Sub

	Public Sub Set_HandLeft()
		Try
			CurrentHand = Hand.Left
			sp.Write(Chr(CurrentHand)) ' L
		Catch ex As Exception
			MsgBox("Unable to Set Left Hand" & vbCrLf & vbCrLf & Err.Description)
		End Try
	End Sub

	''' <summary>
	''' Accepts a name only if it matches an installed port after upper-casing, so "com3" becomes
	''' "COM3"; an unknown name or a failed open leaves the property as "".
	''' </summary>
	Public Property Com_Port_SensorMat() As String
		Get
			Return COMPort_SensorMat

		End Get
		Set(ByVal Value As String)
			Dim ports_installed As Boolean = False
			' Port names from the system are compared as returned, so the match is exact against
			' the upper-cased input.
			For Each ppname As String In My.Computer.Ports.SerialPortNames()
				If UCase(Value) = ppname Then
					ports_installed = True
					Exit For
				End If
				ports_installed = False
			Next
			If ports_installed = True Then
				COMPort_SensorMat = UCase(Value)
				' SetComPort closes any earlier port first, so assigning a new name moves the
				' sensor to that port.
				If Not SetComPort(sp, COMPort_SensorMat, 9600) Then COMPort_SensorMat = ""
			Else
				COMPort_SensorMat = ""
			End If
		End Set
	End Property
	''' <summary>
	''' Same validation and opening as Com_Port_SensorMat, at 19200 baud for this port.
	''' </summary>
	Public Property Com_Port_Lazer() As String
		Get
			Return COMPort_Lazer

		End Get
		Set(ByVal Value As String)
			Dim ports_installed As Boolean = False
			For Each ppname As String In My.Computer.Ports.SerialPortNames()
				If UCase(Value) = ppname Then
					ports_installed = True
					Exit For
				End If
				ports_installed = False
			Next
			If ports_installed = True Then
				COMPort_Lazer = UCase(Value)
				' The 16-byte threshold that follows delays DataReceived until a whole 16-byte
				' reading is buffered, matching the handler's own check.
				If Not SetComPort(sp_Lazer, COMPort_Lazer, 19200) Then COMPort_Lazer = ""

				'***** Added 04 SEP 2006
				sp_Lazer.ReceivedBytesThreshold = 16

			Else
				COMPort_Lazer = ""
			End If
		End Set
	End Property
	''' <summary>
	''' Same validation and opening as Com_Port_SensorMat, using SetComPort's default 9600 baud.
	''' </summary>
	Public Property Com_Port_GolfTek() As String
		Get
			Return COMPort_GolfTek

		End Get
		Set(ByVal Value As String)
			Dim ports_installed As Boolean = False
			For Each ppname As String In My.Computer.Ports.SerialPortNames()
				If UCase(Value) = ppname Then
					ports_installed = True
					Exit For
				End If
				ports_installed = False
			Next
			If ports_installed = True Then
				COMPort_GolfTek = UCase(Value)
				If Not SetComPort(sp_GolfTek, COMPort_GolfTek) Then COMPort_GolfTek = ""
			Else
				COMPort_GolfTek = ""
			End If
		End Set
	End Property

	Public Property DataReady_SensorMat() As Boolean
		Get
			Return Data_Ready_Sensor_Mat
		End Get
		Set(ByVal Value As Boolean)
			Data_Ready_Sensor_Mat = Value
		End Set
	End Property
	Public Property DataReady_Lazer() As Boolean
		Get
			Return Data_Ready_Lazer
		End Get
		Set(ByVal Value As Boolean)
			Data_Ready_Lazer = Value
		End Set
	End Property
	Public Property DataReady_GolfTek() As Boolean
		Get
			Return Data_Ready_GolfTek
		End Get
		Set(ByVal Value As Boolean)
			Data_Ready_GolfTek = Value
		End Set
	End Property

#Region "Process Data "

#Region "Event on Com IO"

	''' <summary>
	''' Waits for at least one full 13-byte frame; smaller arrivals are left buffered and picked up
	''' on a later event once enough bytes are there.
	''' </summary>
	Private Sub sp_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles sp.DataReceived

		'#Region "READ AND PROCESS Swing MAT DATA"
		If (sp.BytesToRead >= 13) Then
			Call Process_SensorMat_Data()
			If TmrResetDataReady.Enabled = False Then
				TmrResetDataReady.Enabled = True
			End If
		End If
		'#End Region
	End Sub

	''' <summary>
	''' Reads once 16 bytes are buffered. The trigger message is sent before processing, so it goes
	''' out even when security has not passed or the reading is rejected.
	''' </summary>
	Private Sub sp_Lazer_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles sp_Lazer.DataReceived


		'#Region "READ AND PROCESS LAZER DATA"
		If (sp_Lazer.BytesToRead >= 16) Then
			SendTriggerMsg()
			Call Process_Lazer_Data()
			' The reset timer starts only after an accepted reading, because Process_Lazer_Data
			' sets the flag only inside its accepted range.
			If TmrResetDataReady.Enabled = False And Data_Ready_Lazer = True Then

				TmrResetDataReady.Enabled = True
			End If
		End If
		'#End Region
	End Sub

	''' <summary>
	''' Needs at least one 18-byte frame buffered before parsing.
	''' </summary>
	Private Sub sp_GolfTek_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles sp_GolfTek.DataReceived

		If (sp_GolfTek.BytesToRead >= 18) Then
			Call Process_GolfTek_Data()
			If TmrResetDataReady.Enabled = False Then
				TmrResetDataReady.Enabled = True
			End If
		End If

	End Sub

#End Region

#Region "Golf Tek"

	''' <summary>
	''' Returns 0 unless the GolfTek sensor is selected, even if a frame has been parsed.
	''' </summary>
	Public ReadOnly Property ClubSpeedGolfTekFPS() As Double
		Get
			If Selected_Sensor = Sensor.GolfTek Then
				Return Club_Data1.ClubSpeedFPS
			Else
				Return 0
			End If
		End Get
	End Property
	Public Property ClubMass() As Double
		Get
			Return Club_Mass
		End Get
		Set(ByVal Value As Double)
			Club_Mass = Value
		End Set
	End Property

	Public Property Ball_BackSpin_Estimated() As Integer
		Get

			Return BallBackSpin_Estimated
		End Get
		Set(ByVal Value As Integer)
			BallBackSpin_Estimated = Value
		End Set
	End Property

	Public ReadOnly Property ClubSpeedLazerFPS() As Double
		Get
			Return Club_Speed_LazerFPS
		End Get
	End Property

	''' <summary>
	''' Derives a club speed from the mat's ball speed, the estimated back spin (default 2000) and
	''' the club mass (default 200); Format rounds to one decimal and the string is converted back
	''' to Double.
	''' </summary>
	Public ReadOnly Property ClubSpeedMatSensorFPS() As Double
		Get
			Return Format(CalculateCollision(BallSpeedMatSensorFPS, BallBackSpin_Estimated, ClubMass), "0.0")
		End Get
	End Property
	Public ReadOnly Property Club_Face_Impact_Angle_GolfTek() As Double
		Get
			If Selected_Sensor = Sensor.GolfTek Then
				Return Club_Data1.Club_Face_Impact_Angle
			Else
				Return 0
			End If
		End Get
	End Property
	''' <summary>
	''' When another sensor is selected, the numeric 0 is converted, so callers receive the string
	''' "0" rather than an empty string.
	''' </summary>
	Public ReadOnly Property Club_Face_Impact_OpenClosed_GolfTek() As String
		Get
			If Selected_Sensor = Sensor.GolfTek Then
				Return Club_Data1.Club_Face_Impact_OpenClosed
			Else
				Return 0
			End If
		End Get
	End Property
	Public ReadOnly Property Club_SwingPath_GolfTek() As String
		Get
			If Selected_Sensor = Sensor.GolfTek Then
				Return Club_Data1.Club_SwingPath
			Else
				Return 0
			End If
		End Get
	End Property
	Public ReadOnly Property Club_SwingAngle_GolfTek() As String
		Get
			If Selected_Sensor = Sensor.GolfTek Then
				Return Club_Data1.Club_SwingAngle
			Else
				Return 0
			End If
		End Get
	End Property

	''' <summary>
	''' Builds a decimal number from four ASCII digit bytes: codes for "1","4","5","3" give "145.3"
	''' and Val returns 145.3. Not gated on the selected sensor.
	''' </summary>
	Public ReadOnly Property BallSpeedMatSensorFPS() As Double
		Get
			Return Val(Chr(Club_Data2.BallSpeed100) & Chr(Club_Data2.BallSpeed10) & Chr(Club_Data2.BallSpeed1) & "." & Chr(Club_Data2.BallSpeed110))
		End Get
	End Property

	Public ReadOnly Property BallSpeedGolfTekFPS() As Double
		Get
			Return Club_Data1.BallSpeedFPS
		End Get
	End Property

	''' <summary>
	''' Same digits scaled by fps2Mph and rounded: 145.3 × 0.6818 = 99.07, returned as 99.1.
	''' </summary>
	Public ReadOnly Property BallSpeedMatSensorMPH() As Double
		Get
			Return Format(Val(Chr(Club_Data2.BallSpeed100) & Chr(Club_Data2.BallSpeed10) & Chr(Club_Data2.BallSpeed1) & "." & Chr(Club_Data2.BallSpeed110)) * fps2Mph, "0.0")
		End Get
	End Property
	Public ReadOnly Property BallSpeedGolfTekMPH() As Double
		Get
			Return Format(Club_Data1.BallSpeedFPS * fps2Mph, "0.0")
		End Get
	End Property

	Public ReadOnly Property BallSpeedGolfTekMps() As Double
		Get
			Return Format(Club_Data1.BallSpeedFPS * fps2Mps, "0.0")
		End Get
	End Property

	Public ReadOnly Property BallSpeedMatSensorMps() As Double
		Get
			Return Format(Val(Chr(Club_Data2.BallSpeed100) & Chr(Club_Data2.BallSpeed10) & Chr(Club_Data2.BallSpeed1) & "." & Chr(Club_Data2.BallSpeed110)) * fps2Mps, "0.0")
		End Get
	End Property
	''' <summary>
	''' Chr turns the stored decimal text back into the sign character, for example "43" becomes "+"
	''' and gives "Push"; an unrecognised byte gives "".
	''' </summary>
	Public ReadOnly Property Ball_Direction_MatSensor() As String
		Get
			If Selected_Sensor = Sensor.BrateTec_Sensor_Mat Then
				Select Case Chr(Club_Data2.BallDirection)
					Case "-"
						Return "Pull"
					Case "+"
						Return "Push"
					Case " "
						Return "Center"
					Case Else
						Return ""
				End Select

			Else
				Return ""
			End If
		End Get
	End Property
	Public ReadOnly Property Ball_Angle_MatSensor() As Integer
		Get
			If Selected_Sensor = Sensor.BrateTec_Sensor_Mat Then
				' Two ASCII digits form the angle, for example "3" and "1" give 31; the direction
				' sign is kept separately.
				Return Int(Val(Chr(Club_Data2.BallDirectionAngle10) & Chr(Club_Data2.BallDirectionAngle1)))
			Else
				Return 0
			End If
		End Get
	End Property

	''' <summary>
	''' On Error Resume Next means an exception in any statement skips just that statement, so a bad
	''' frame can still raise ClubData with partly old field values.
	''' </summary>
	Private Sub Process_SensorMat_Data()
		On Error Resume Next ' Don't Stall
		' Without a passed licence check the buffered bytes are drained so they do not pile up,
		' and no event is raised.
		If SecurityPassed = False Then

			sp.ReadExisting()
			Exit Sub
		End If

		Dim DataOK As Boolean = True
		Dim ErrorMsg$ = ""
		Dim i As Integer, nbrOfBytes As Integer, MatByteStart As Integer = -1
		Const BufferSize As Integer = 100
		Dim ReadRawData(BufferSize) As Byte
		' Reads everything buffered now; if more than one frame arrived, earlier frames are
		' consumed and only the last complete one is parsed.
		nbrOfBytes = sp.BytesToRead

		' ReadRawData has indices 0 to 100. MatByteStart ends at the last 'g' that a whole
		' 13-byte frame follows (a data byte may be a 'g' too), and every field below is read at a
		' fixed offset from it.
		For i = 1 To nbrOfBytes
			' Store byte value in Raw Data array starting at 0
			ReadRawData(i - 1) = sp.ReadByte

			' Look for SOT byte (ASCII 'g')
			If (ReadRawData(i - 1) = 103) And (i + 12 <= nbrOfBytes) Then
				' We've found the SOT byte, so store it's array index
				MatByteStart = i - 1
			End If
		Next

		' Check for data
		If ((MatByteStart > -1) And (nbrOfBytes >= 13)) Then
			' Offsets from the start byte: 1 format, 4 to 7 speed digits, 8 direction sign, 9 and
			' 10 angle digits, 11 checksum, 12 end byte. Offsets 2 and 3 are not read.
			DataOK = True
			' Read the SOT data from the serial port
			Club_Data2.SOT = ReadRawData(MatByteStart)
			Club_Data2.Packet_Format = ReadRawData(MatByteStart + 1)
			' Count of all bytes read in this pass, not a length taken from the frame.
			Club_Data2.Nbr_Of_Bytes = nbrOfBytes
			'Do some checks on the data we've received to
			'ensure that we've received a complete data frame
			If (Club_Data2.Nbr_Of_Bytes < 13) Then
				DataOK = False
				ErrorMsg = ErrorMsg + vbCrLf + "Error: incomplete packet"
			End If
			'Continue reading and storing the data from the serial port
			Club_Data2.BallSpeed100 = ReadRawData(MatByteStart + 4)
			Club_Data2.BallSpeed10 = ReadRawData(MatByteStart + 5)
			Club_Data2.BallSpeed1 = ReadRawData(MatByteStart + 6)
			Club_Data2.BallSpeed110 = ReadRawData(MatByteStart + 7)

			Club_Data2.BallDirection = (ReadRawData(MatByteStart + 8))
			'Data comes in ADSX3 like +131 = 31 degrees right
			'Data comes in ADSX3 like -131 = 31 degrees left

			Club_Data2.BallDirectionAngle10 = (ReadRawData(MatByteStart + 9))
			Club_Data2.BallDirectionAngle1 = (ReadRawData(MatByteStart + 10))

			Club_Data2.CheckSum = ReadRawData(MatByteStart + 11)
			Club_Data2.EOT = ReadRawData(MatByteStart + 12)
			' Frame acceptance rests on the end byte being 13 (CR); the checksum byte is stored
			' but not compared.
			If (Club_Data2.EOT <> 13) Then
				DataOK = False
				ErrorMsg = ErrorMsg + vbCrLf + "Error: EOT not found"
			End If

			' The ready flag and the event both report the same DataOK, so a rejected frame clears
			' any earlier ready state for this sensor.
			Data_Ready_Sensor_Mat = DataOK

			RaiseEvent ClubData(DataOK, ErrorMsg, Sensor.BrateTec_Sensor_Mat)

		Else
			DataOK = False
			Data_Ready_Sensor_Mat = DataOK
			ErrorMsg = "Error: SOT not found or Packet < 13"
			RaiseEvent ClubData(DataOK, ErrorMsg, Sensor.BrateTec_Sensor_Mat)
		End If
	End Sub

	''' <summary>
	''' Reads four ASCII hex digits that precede a CR and turns them into a speed. No ClubData event
	''' is raised; results show only through DataReady_Lazer and ClubSpeedLazerFPS.
	''' </summary>
	Private Sub Process_Lazer_Data()
		Dim HexValue As Integer
		Dim TP# = 0
		On Error Resume Next ' Don't Stall
		If SecurityPassed = False Then

			sp_Lazer.ReadExisting()
			Exit Sub
		End If
		'Define the variables in use
		Dim DataOK As Boolean = False
		Dim ErrorMsg$ = ""
		Dim i As Integer, nbrOfBytes As Integer, HBOfBytes As Integer
		Dim A1 As Integer, A2 As Integer, A3 As Integer, A4 As Integer
		Const BufferSize As Integer = 100
		Dim ReadRawData(BufferSize) As Byte
		HBOfBytes = 0
		' Under On Error Resume Next, a buffer with more than 101 bytes stops storing at the array
		' end while the loop continues.
		nbrOfBytes = sp_Lazer.BytesToRead

		'Read the data from the serial port store it in the array  in order
		For i = 1 To nbrOfBytes
			' Store byte value in Raw Data array starting at 0
			ReadRawData(i - 1) = sp_Lazer.ReadByte
		Next

		' Scans from the end toward the start, so the last assignment wins and HBOfBytes ends four
		' bytes before the earliest CR in the buffer; with no CR it stays 0.
		For i = nbrOfBytes To 1 Step -1
			If (ReadRawData(i - 1) = 13) Then ' start looking for a enter char
				HBOfBytes = i - 1 - 4
			End If
		Next

		A1 = ReadRawData(HBOfBytes)
		A2 = ReadRawData(HBOfBytes + 1)
		A3 = ReadRawData(HBOfBytes + 2)
		' The four bytes are joined as hex text and parsed base 16: "1F40" gives 8000.
		A4 = ReadRawData(HBOfBytes + 3)
		'Hex value is all of the four bytes put together
		HexValue = Convert.ToInt32(Chr(A1) & Chr(A2) & Chr(A3) & Chr(A4), 16)
		'TP = 4 / ( ( Tick1*256 + Tick2 ) * 5.636*10^-7 )
		TP = 4 / (HexValue * (5.636 * (10 ^ -7)))
		' With 8000: 4 / (8000 × 5.636e-7) = 887.15, divided by 12 gives 73.93, rounded to 73.9.
		TP = CDbl(Format$(TP / 12, "0.0"))
		' Readings of 29 or less, or 250 or more, change nothing, including the ready flag, so an
		' earlier accepted speed stays in place.
		If TP > 29 And TP < 250 Then
			Club_Speed_LazerFPS = TP
			DataOK = True
			Data_Ready_Lazer = DataOK
		End If

	End Sub

	''' <summary>
	''' Parses the last complete 18-byte frame in the buffer into Club_Data1. The ready flag is set
	''' True first and cleared by each failed check, so it ends equal to DataOK.
	''' </summary>
	Private Sub Process_GolfTek_Data()
		On Error Resume Next ' Don't Stall

		If SecurityPassed = False Then

			sp_GolfTek.ReadExisting()
			Exit Sub
		End If

		Dim DataOK As Boolean = True
		Dim ErrorMsg$ = ""
		Dim i As Integer, nbrOfBytes As Integer, GolfTekByteStart As Integer = -1
		Const BufferSize As Integer = 100
		Dim ReadRawData(BufferSize) As Byte
		nbrOfBytes = sp_GolfTek.BytesToRead

		' A 'g' counts as a start only if at least 17 more bytes were read after it; a 'g' inside
		' the data can still be taken as a start when it is the last one with room after it.
		For i = 1 To nbrOfBytes
			' Store byte value in Raw Data array starting at 0
			ReadRawData(i - 1) = sp_GolfTek.ReadByte

			' Look for SOT byte (ASCII 'g') that a whole 18-byte frame follows
			If (ReadRawData(i - 1) = 103) And (i + 17 <= nbrOfBytes) Then
				' We've found the SOT byte, so store it's array index
				GolfTekByteStart = i - 1

			End If
		Next

		' Check for data
		If ((GolfTekByteStart > -1) And (nbrOfBytes >= 18)) Then
			DataOK = True
			Data_Ready_GolfTek = DataOK
			' Read the SOT data from the serial port
			Club_Data1.SOT = ReadRawData(GolfTekByteStart)
			Club_Data1.Packet_Format = ReadRawData(GolfTekByteStart + 1)
			Club_Data1.Nbr_Of_Bytes = nbrOfBytes

			'Do some checks on the data we've received to
			'ensure that we've received a complete data frame
			If (Club_Data1.Nbr_Of_Bytes < 18) Then
				DataOK = False

				ErrorMsg = ErrorMsg + vbCrLf + "Error: incomplete packet"
			End If

			'Continue reading and storing the data from the serial port
			Club_Data1.ClubSpeedMPH = ReadRawData(GolfTekByteStart + 3)

			' Two-byte values are little-endian: bytes 44 and 1 give 44 + 1×256 = 300.
			Club_Data1.Ball_Carry_Yds = ReadRawData(GolfTekByteStart + 4) + ReadRawData(GolfTekByteStart + 5) * 256

			' The high bit is the open/closed flag and the low seven bits the angle: 133 gives
			' "Open face" at 5 degrees, 5 gives "Closed face" at 5.
			Club_Data1.Club_Face_BeforeImpact_OpenClosed = IIf(ReadRawData(GolfTekByteStart + 6) < 128, "Closed face", "Open face")
			Club_Data1.Club_Face_BeforeImpact_Angle = IIf(ReadRawData(GolfTekByteStart + 6) >= 128, ReadRawData(GolfTekByteStart + 6) - 128, ReadRawData(GolfTekByteStart + 6))

			Club_Data1.Club_Face_Impact_OpenClosed = IIf(ReadRawData(GolfTekByteStart + 7) < 128, "Closed face", "Open face")
			Club_Data1.Club_Face_Impact_Angle = IIf(ReadRawData(GolfTekByteStart + 7) >= 128, ReadRawData(GolfTekByteStart + 7) - 128, ReadRawData(GolfTekByteStart + 7))
			' A zero byte is reported as "Square" with angle 0; the before-impact byte has no such
			' case.
			If ReadRawData(GolfTekByteStart + 7) = 0 Then
				Club_Data1.Club_Face_Impact_OpenClosed = "Square"
			End If
			'Club_SwingPath
			Club_Data1.Club_SwingPath = IIf(ReadRawData(GolfTekByteStart + 8) >= 128, "Outside to In", "Inside to Out")
			' The same high-bit rule sets the path direction, and zero becomes "Straight".
			If ReadRawData(GolfTekByteStart + 8) = 0 Then
				Club_Data1.Club_SwingPath = "Straight"
			End If
			'Club_SwingAngle
			Club_Data1.Club_SwingAngle = IIf(ReadRawData(GolfTekByteStart + 8) >= 128, ReadRawData(GolfTekByteStart + 8) - 128, ReadRawData(GolfTekByteStart + 8))

			' Stored in hundredths: bytes 44 and 1 give 300 / 100 = 3.0.
			Club_Data1.Tempo = (ReadRawData(GolfTekByteStart + 9) + ReadRawData(GolfTekByteStart + 10) * 256) / 100

			Club_Data1.ImpactPoint = ReadRawData(GolfTekByteStart + 11)

			Club_Data1.ClubSpeedFPS = ReadRawData(GolfTekByteStart + 12)

			Club_Data1.BallSpeedFPS = ReadRawData(GolfTekByteStart + 13) + ReadRawData(GolfTekByteStart + 14) * 256
			' Accepts 11 to 400; the parsed value remains in Club_Data1 even when rejected, so
			' BallSpeedGolfTekFPS still returns it.
			If Club_Data1.BallSpeedFPS <= 10 Or Club_Data1.BallSpeedFPS > 400 Then
				DataOK = False
				Data_Ready_GolfTek = DataOK
				ErrorMsg = ErrorMsg + vbCrLf + "Error: Invalid BallSpeed"
			End If

			' Only bit 0 of this byte is used: set means left-handed.
			Club_Data1.Handed_Right_Left = IIf((ReadRawData(GolfTekByteStart + 15) And 1) <> 0, "Left", "Right")

			Club_Data1.CheckSum = ReadRawData(GolfTekByteStart + 16)
			Club_Data1.EOT = ReadRawData(GolfTekByteStart + 17)
			If (Club_Data1.EOT <> 13) Then
				DataOK = False
				Data_Ready_GolfTek = DataOK
				ErrorMsg = ErrorMsg + vbCrLf + "Error: EOT not found"
			End If

			' Raised on the serial port's thread, after every field has been written.
			RaiseEvent ClubData(DataOK, ErrorMsg, Sensor.GolfTek)
		Else
			DataOK = False
			Data_Ready_GolfTek = DataOK
			ErrorMsg = "Error: SOT not found or Packet < 18"
			RaiseEvent ClubData(DataOK, ErrorMsg, Sensor.GolfTek)
		End If

	End Sub

	''' <summary>
	''' Despite the parameter comments below, it is called with the mat sensor's ball speed as sp
	''' and returns a club speed in feet per second.
	''' </summary>
	Private Function CalculateCollision(ByVal sp As Double, ByVal bs As Double, Optional ByVal ClubMass As Double = 200) As Double
		'this function compute the ball speed given the
		'      club head speed,
		'      ball back spin rate,
		'      loft angle of club, and
		'      mass of club head.
		' Parameters:
		'      sp -   club head speed in feet per second
		'   bs - back spin in revolutions per minute
		'      ClubMass - mass of club head in grams
		' The name of the equation sets as (4.12), (4.10), (4.18) can be found in
		' the reference book:
		' [1] Jorgensen, T.P. Physics of Golf, 2nd ed. New York: Springer-Verlag,
		'         1999.
		Dim BallDiameterInches As Double = 1.68
		Dim BallMassOunces As Double = 1.62
		' Back spin below 1 is raised to 1.
		If bs < 1 Then bs = 1
		Dim cs1 As Double = 0.0
		Dim bso As Double = 0.0
		Dim aall As Double = 0.0
		Dim alalt As Double = 0.0
		Dim Ycm As Double
		Dim I As Double
		Dim Ball_Mass_Slugs As Double
		Dim Club_Mass_Slugs As Double
		Dim m As Double
		Dim Bollard_Pull As Double
		Dim c1 As Double
		Dim Club_Speed As Double

		' Ball radius in feet and masses in slugs: ounces / 16 / 32.174048, and the club mass in
		' grams is first divided by 28.349 to get ounces.
		Dim Ball_Radius As Double = BallDiameterInches / 2 / 12
		Ball_Mass_Slugs = BallMassOunces / 16 / 32.174048
		Club_Mass_Slugs = ClubMass / 28.349 / 16 / 32.174048
		' Moment of inertia of a uniform solid sphere, 0.4 × mass × radius².
		I = 0.4 * Ball_Mass_Slugs * Ball_Radius * Ball_Radius

		' sp × 3600 / 5280 converts feet per second to miles per hour, so at 146.7 fps (100 mph) m
		' = 1 − 0.11 = 0.89.
		m = (1 - (0.0011 * (sp * 3600) / 5280))
		' 0.104719… is 2π / 60, converting revolutions per minute to radians per second.
		Ycm = bs * 0.10471975511965967
		' Tangential impulse needed to give the ball that spin: angular velocity × I / radius.
		Bollard_Pull = Ycm * I / Ball_Radius
		' If that impulse exceeds the ball's momentum, the square root argument is negative,
		' Math.Sqrt returns NaN and so does the result.
		c1 = Math.Sqrt((Ball_Mass_Slugs * sp * (Ball_Mass_Slugs * sp)) - (Bollard_Pull * Bollard_Pull))
		cs1 = (1 + m) * Bollard_Pull * ((1 / Club_Mass_Slugs) + (1 / (Ball_Mass_Slugs)) + Ball_Radius * Ball_Radius / I)
		cs1 = cs1 / (c1 * ((1 / Club_Mass_Slugs) + (1 / Ball_Mass_Slugs)))
		' The tangent ratio is turned into an angle in degrees, then converted back to radians for
		' Sin on the next line.
		cs1 = Math.Atan(cs1) * 180 / 3.14159265358979
		Club_Speed = Bollard_Pull * ((1 / Club_Mass_Slugs) + (1 / Ball_Mass_Slugs) + ((Ball_Radius * Ball_Radius) / I)) / Math.Sin((cs1 / 180) * 3.14159265358979)
		bso = Club_Speed * 3600 / 5280
		Return Club_Speed
	End Function

	''' <summary>
	''' Changing the interval while the timer runs restarts its countdown, per System.Timers.Timer.
	''' </summary>
	Public Property Set_Tmr_Reset_DataReady_Delay() As Integer
		Get
			Return TmrResetDataReady.Interval
		End Get
		Set(ByVal Value As Integer)
			TmrResetDataReady.Interval = Value
		End Set
	End Property

	''' <summary>
	''' Setting False stops a pending reset, so the flags stay as they are until cleared elsewhere.
	''' </summary>
	Public Property Set_Tmr_Reset_DataReady() As Boolean
		Get
			Return TmrResetDataReady.Enabled
		End Get
		Set(ByVal value As Boolean)
			TmrResetDataReady.Enabled = value
		End Set
	End Property

	''' <summary>
	''' Clears the flags only; the parsed records and laser speed keep their last values.
	''' </summary>
	Public Sub Reset_All_DataReady_Flags()
		Data_Ready_Sensor_Mat = False
		Data_Ready_GolfTek = False
		Data_Ready_Lazer = False
	End Sub

	''' <summary>
	''' Fires once per start because Enabled is set False first; flags are cleared a full interval
	''' after the first processed packet, since later packets do not restart a running timer.
	''' </summary>
	Private Sub TmrResetDataReady_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TmrResetDataReady.Elapsed
		TmrResetDataReady.Enabled = False

		Reset_All_DataReady_Flags()
	End Sub

#End Region

#End Region


End Class
