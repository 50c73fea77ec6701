''' <summary>
''' Hosts the reports control. SetRef hands it the student, the units, the what-if shot and the
''' grids from Form1; Load reads the company row. A report prints what it was handed here, so the
''' form is made anew for each opening.
''' </summary>
Public Class frmReports
    Dim fMain As Form1

    Public Sub SetRef(ByRef fm As Form1)
        fMain = fm
        With cReports1
            .SetRef(fm)
            .CustomerName = fMain.uName
            .Session_Activity = fMain.lActivity.Text
            Select Case fMain.distUnit
                Case "Feet"
                    .SetDistanceMeasurement = cReports.cReports.Distance_Unit_Measurement.Feet
                Case "Meters"
                    .SetDistanceMeasurement = cReports.cReports.Distance_Unit_Measurement.Meters
                Case Else
                    .SetDistanceMeasurement = cReports.cReports.Distance_Unit_Measurement.Yards
            End Select
            ' The what-if shot of the analysis report: the values typed for butAnalyze and the
            ' flight it worked out.
            .SpeedUnit = fMain.speedUnit
            .SpeedNbrLastShot = fMain.txtBallSpeed.Text
            .SpinLastShot = fMain.txtBackSpin.Text
            .LaunchLastShot = fMain.txtLaunch.Text
            .SideSpinLastShot = fMain.txtSideSpin.Text
            .SideAngleLastShot = fMain.txtSideAngle.Text
            .CarryLastShot = fMain.lCarry.Text
            .OfflineLastShot = fMain.lOffline.Text
            .TotalLastShot = fMain.lTotalDist.Text
            .grdAnal = fMain.grdAnal
            ' showJapanese must come before gridShot, whose setter copies the shots at once.
            .showJapanese = (fMain.CurrLanguage = "Japanese")
            .gridShot = fMain.grdShot
        End With
    End Sub

    ''' <summary>
    ''' The footer's company block and logo come from the first Company row (frmCompany writes
    ''' it); with no row they stay empty.
    ''' </summary>
    Private Sub frmReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CurrentDB As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand

        CurrentDB = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        cmd = New OleDb.OleDbCommand("Select * from Company;", CurrentDB)
        cmd.Connection.Open()

        Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
        If reader.Read() Then
            With cReports1
                .Company__Name = reader("CompanyName").ToString
                .Company_Address = reader("Address").ToString
                .Company_City = reader("City").ToString
                .Company_State = reader("State").ToString
                .Company_Zip = reader("Zip").ToString
                .Company_Phone = reader("Phone").ToString
                .Company_Fax = reader("Fax").ToString
                .Company_Email = reader("Email").ToString
                .Company_Contact = reader("Contact").ToString
                If Len(Trim(reader("LogoPath").ToString)) > 0 Then
                    .CompanyLogo = fMain.GetPicImage(Trim(reader("LogoPath").ToString))
                End If
            End With
        End If

        reader.Close()
        CurrentDB.Close()
    End Sub
End Class
