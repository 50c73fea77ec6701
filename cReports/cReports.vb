' Hosts a set of clickable report tiles that turn a session's shot grid into printable reports,
' built with C1PrintDocument and shown in a preview form. The host supplies company, customer and
' session details and a source shot grid through properties. Assigning gridShot copies only the
' real shot rows into the display grid grdShot and lays out its columns. A tile click sets
' ReportNbr, and two tiles first open a comment prompt whose text lands in Comment before ShowGrd
' runs. ShowGrid builds the document through MakeDoc, which adds the header and footer and then a
' body chosen by ReportNbr: subtotalled grids, a score card, the selected and what-if shot values,
' or a carry/offline plot that cs draws to an image file. grdShot is shared by every report, so
' each body clears and regrows its subtotals, and some bodies sort it in place.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Globalization
Public Class cReports
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Printed after "For:" in the page header; when empty, that part of the header is left out.
    ''' </summary>
    Dim CustName As String = ""
    Dim SessName As String = ""
    Dim SessionID As Integer
    ''' <summary>
    ''' When empty, the header's second line gets a blank "Name:" line to write on instead of the
    ''' activity.
    ''' </summary>
    Dim SessionActivity As String = ""
    Dim SessionItem As String = ""
    Dim logo As System.Drawing.Image
    Dim Pratice As System.Drawing.Image
    ''' <summary>
    ''' Source grid set through gridShot. FillGrid copies its shot rows into grdShot, and report 2
    ''' reads this grid's selected row (RowSel) for its Selected Shot line, so that line comes from
    ''' here and not from grdShot.
    ''' </summary>
    Dim grd As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Printed unchanged by report 2; nothing in this class fills or formats it.
    ''' </summary>
    Dim grdAnalysis As C1.Win.C1FlexGrid.C1FlexGrid
    Dim imgSideView As System.Drawing.Image
    Dim imgTopView As System.Drawing.Image
    Dim imgRule As System.Drawing.Image
    Dim tmpImg As System.Drawing.Image
    Dim Uid As Integer
    Dim ShotData() As shotDataArray
    ''' <summary>
    ''' The Company fields feed the page footer. VB's Len returns 0 for Nothing, so an unset field
    ''' is dropped the same way as an empty one.
    ''' </summary>
    Dim Company_Name As String
    Dim CompanyAddress As String
    Dim CompanyCity As String
    Dim CompanyZip As String
    Dim CompanyState As String
    Dim CompanyEmail As String
    Dim CompanyContact As String
    Dim CompanyPhone As String
    Dim CompanyFax As String
    ''' <summary>
    ''' Picks the report, as set by the tile handlers: picFittingReport 1, picShotAnal 2,
    ''' picPracticeRange 3, picShotSummary 4, picLessonSummary 5, picShotReport 6. SetHeaderFooter
    ''' chooses the title by it and MakeDoc chooses the body by it. Any other value gives an empty
    ''' title, no body and no notes section.
    ''' </summary>
    Dim ReportNbr As Integer = 1
    ''' <summary>
    ''' When True, report 2 loads its three view images from a fixed absolute folder at a smaller
    ''' size instead of from the Images folder under the startup path.
    ''' </summary>
    Dim Test_Mode As Boolean = False
    ''' <summary>
    ''' Defaults to yards. The property setter and reports 3 and 4 copy it to cs.DistanceUnit before
    ''' plotting.
    ''' </summary>
    Dim UnitMeasurementDist As Distance_Unit_Measurement = Distance_Unit_Measurement.Yards
    ''' <summary>
    ''' These defaults are passed to cs as Max_Distance and MaxWidthDistance each time report 3 or 4
    ''' plots, so a change through the properties applies to the next build.
    ''' </summary>
    Dim MaxFarewayDist As Integer = 338
    Dim MaxFarewayWidthDist As Integer = 130
    ''' <summary>
    ''' Localized labels, used in place of the English text whenever the current UI culture is
    ''' ja-JP.
    ''' </summary>
    Dim res As New My.Resources.JapaneseRsx1
    Dim fmain As Form
    Dim SetHeaderFlag As Boolean = False
    ''' <summary>
    ''' Only FillGrid reads this: when True, the grid captions keep their designer text. The printed
    ''' labels follow CultureInfo.CurrentUICulture instead, so the grid captions and the printed
    ''' labels depend on separate switches.
    ''' </summary>
    Dim show_Japanese As Boolean = False
    ''' <summary>
    ''' Not Nothing while the comment prompt is open. GetComment opens at most one prompt, and
    ''' ShowGrd and ShowCancel close it and clear this field.
    ''' </summary>
    Dim fComment As frmComment
    ''' <summary>
    ''' Note text printed under the notes heading in reports 1 and 5. GetComment clears it before
    ''' each prompt; if it is still empty at build time, blank lines are printed instead.
    ''' </summary>
    Friend Comment As String = ""
    Dim CompanyLogoSized As Boolean = False
    ''' <summary>
    ''' Unit text printed in parentheses after the Ball Speed label in both shot lines of report 2.
    ''' </summary>
    Dim Speed_Unit As String
    ''' <summary>
    ''' WhatIF values for report 2, printed as given. The Selected Shot values are formatted to one
    ''' decimal, but these strings are not.
    ''' </summary>
    Dim SpeedNbr_LastShot As String
    Dim Spin_LastShot As String
    Dim Launch_LastShot As String
    Dim SideSpin_LastShot As String
    Dim SideAngle_LastShot As String
    Dim Carry_LastShot As String
    Dim Offline_LastShot As String
    Dim Total_LastShot As String
    ''' <summary>
    ''' imagePath points at the Images folder under the startup path, the same folder from which
    ''' MakeDoc reads Graph.bmp back after cs.GraphPoints.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.cs.imagePath = Application.StartupPath & "\images"
    End Sub
    Public Sub SetRef(ByRef fm As Form)
        fmain = fm
    End Sub
    ''' <summary>
    ''' Closes the whole host form, not just this control. ParentForm must be set, so the control
    ''' has to sit on a form.
    ''' </summary>
    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.ParentForm.Close()
    End Sub
    ''' <summary>
    ''' Each report tile shows its backdrop control while the pointer is over it and hides it on
    ''' leave; the same pair of handlers repeats for every tile below.
    ''' </summary>
    Private Sub picShotAnal_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShotAnal.MouseEnter
        Me.ShotAnalBack.Visible = True
    End Sub
    Private Sub picShotAnal_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShotAnal.MouseLeave
        Me.ShotAnalBack.Visible = False
    End Sub
    ''' <summary>
    ''' Rebuilds grdShot from grd in three steps: it hides the columns the reports skip, moves the
    ''' printed columns into a fixed order, copies each real shot row, and then adds subtotal rows.
    ''' It returns quietly when no source grid is set. Any failure goes to a message box instead of
    ''' being raised, so the gridShot setter does not throw from here.
    ''' </summary>
    Private Sub FillGrid()
        Try
            If IsNothing(grd) Then Exit Sub
            Dim j As Integer = 1
            With grdShot
                ' Tall enough for the two-line captions set below with vbCrLf.
                .Rows(0).Height = 35
                ' OffLineStd and CarryStd are hidden but are still filled and subtotalled below.
                ' Their Std values stay available in the node rows for report 4 while the columns
                ' stay off the printed grid.
                .Cols("Plot").Visible = False
                .Cols("TotalSpin").Visible = False
                .Cols("FlightTime").Visible = False
                .Cols("GroupScore").Visible = False
                .Cols("MaxHeight").Visible = False
                .Cols("When").Visible = False
                .Cols("AngleOfAttack").Visible = False
                .Cols("FaceAngle").Visible = False
                .Cols("ClubPath").Visible = False
                .Cols("OffLineStd").Visible = False
                .Cols("CarryStd").Visible = False
                ' Each Move places a column at an absolute index and shifts the others. This
                ' sequence leaves Carry, Roll, Total, Offline, BallSpeed, LaunchAngle,
                ' DescendingAngle, BackSpin, SideSpin, SideAngle, ClubSpeed and ShotScore at
                ' indices 3 to 14, and running FillGrid again gives the same layout.
                .Cols.Move(.Cols("Carry").Index, 3)
                .Cols.Move(.Cols("Roll").Index, 4)
                .Cols.Move(.Cols("Total").Index, 5)
                .Cols.Move(.Cols("Offline").Index, 6)
                .Cols.Move(.Cols("BallSpeed").Index, 7)
                ' The English two-line captions are applied only when showJapanese is False;
                ' otherwise the designer captions stay.
                If show_Japanese = False Then .Cols("BallSpeed").Caption = "Ball" & vbCrLf & "Speed"
                .Cols.Move(.Cols("LaunchAngle").Index, 8)
                If show_Japanese = False Then .Cols("LaunchAngle").Caption = "Launch" & vbCrLf & "Angle"
                .Cols.Move(.Cols("DescendingAngle").Index, 9)
                If show_Japanese = False Then .Cols("DescendingAngle").Caption = "Desc." & vbCrLf & "Angle"
                .Cols.Move(.Cols("BackSpin").Index, 10)
                If show_Japanese = False Then .Cols("BackSpin").Caption = "Back" & vbCrLf & "Spin"
                .Cols.Move(.Cols("SideSpin").Index, 11)
                If show_Japanese = False Then .Cols("SideSpin").Caption = "Side" & vbCrLf & "Spin"
                .Cols.Move(.Cols("SideAngle").Index, 12)
                If show_Japanese = False Then .Cols("SideAngle").Caption = "Side" & vbCrLf & "Angle"
                .Cols.Move(.Cols("ClubSpeed").Index, 13)
                If show_Japanese = False Then .Cols("ClubSpeed").Caption = "Club" & vbCrLf & "Speed"
                .Cols.Move(.Cols("ShotScore").Index, 14)
                If show_Japanese = False Then .Cols("ShotScore").Caption = "Shot" & vbCrLf & "Score"
            End With
            ' grdShotSubTotal gets the same hidden columns and the same order because report 4
            ' copies node rows into it cell by cell by column index. Any difference in layout
            ' would put values under the wrong headings.
            With grdShotSubTotal
                .Cols("Plot").Visible = False
                .Cols("TotalSpin").Visible = False
                .Cols("FlightTime").Visible = False
                .Cols("GroupScore").Visible = False
                .Cols("MaxHeight").Visible = False
                .Cols("When").Visible = False
                .Cols("AngleOfAttack").Visible = False
                .Cols("FaceAngle").Visible = False
                .Cols("ClubPath").Visible = False
                .Cols("OffLineStd").Visible = False
                .Cols("CarryStd").Visible = False
                .Cols.Move(.Cols("Carry").Index, 3)
                .Cols.Move(.Cols("Roll").Index, 4)
                .Cols.Move(.Cols("Total").Index, 5)
                .Cols.Move(.Cols("Offline").Index, 6)
                .Cols.Move(.Cols("BallSpeed").Index, 7)
                .Cols.Move(.Cols("LaunchAngle").Index, 8)
                .Cols.Move(.Cols("DescendingAngle").Index, 9)
                ' Only this caption is changed on the subtotal grid; its other columns keep their
                ' designer captions.
                If show_Japanese = False Then .Cols("DescendingAngle").Caption = "Desc." & vbCrLf & "Angle"
                .Cols.Move(.Cols("BackSpin").Index, 10)
                .Cols.Move(.Cols("SideSpin").Index, 11)
                .Cols.Move(.Cols("SideAngle").Index, 12)
                .Cols.Move(.Cols("ClubSpeed").Index, 13)
                .Cols.Move(.Cols("ShotScore").Index, 14)
            End With
            ' Copies only rows with a positive Shot into consecutive rows of grdShot starting at
            ' row 1; j is always the next free row.
            With grdShot
                ' The grid is first sized for every source row, then reset to j + 1 for each kept
                ' shot, so with at least one kept shot it ends as the header plus the kept shots.
                ' Example: source rows 1 to 6 with Shot values 1, 2, blank, 3, 4, blank give 4
                ' shot rows and Rows.Count 5.
                .Rows.Count = grd.Rows.Count - 1
                For i As Integer = 1 To grd.Rows.Count - 1
                    ' Val turns a blank or non-numeric Shot into 0, so such rows are skipped along
                    ' with zero and negative values.
                    If Val(grd.GetData(i, "Shot")) > 0 Then
                        .Rows.Count = j + 1
                        .SetData(j, "Item0", grd.GetData(i, "Item0"))
                        .SetData(j, "Item", grd.GetData(i, "Item"))
                        .SetData(j, "Shot", grd.GetData(i, "Shot"))
                        .SetData(j, "Carry", grd.GetData(i, "Carry"))
                        .SetData(j, "Roll", grd.GetData(i, "Roll"))
                        .SetData(j, "DescendingAngle", grd.GetData(i, "DescendingAngle"))
                        .SetData(j, "Offline", grd.GetData(i, "Offline"))
                        .SetData(j, "Total", grd.GetData(i, "Total"))
                        .SetData(j, "BallSpeed", grd.GetData(i, "BallSpeed"))
                        .SetData(j, "LaunchAngle", grd.GetData(i, "LaunchAngle"))
                        .SetData(j, "BackSpin", grd.GetData(i, "BackSpin"))
                        .SetData(j, "SideSpin", grd.GetData(i, "SideSpin"))
                        .SetData(j, "SideAngle", grd.GetData(i, "SideAngle"))
                        .SetData(j, "ClubSpeed", grd.GetData(i, "ClubSpeed"))
                        .SetData(j, "ShotScore", grd.GetData(i, "ShotScore"))
                        ' OfflineStd receives a copy of Offline, not a deviation. The Std subtotal
                        ' below then yields the spread of the offline distances, while the Offline
                        ' column itself is averaged.
                        .SetData(j, "OfflineStd", grd.GetData(i, "Offline"))
                        .SetData(j, "CarryStd", grd.GetData(i, "CarryStd"))
                        .SetData(j, "TotalOffline", grd.GetData(i, "TotalOffline"))
                        j = j + 1
                    End If
                Next
                ' Subtotal(aggregate, level, groupFrom, groupTo, totalOn, caption): each call adds
                ' level-0 node rows that aggregate one column over each run of equal values in
                ' column 1, with the group value as caption. Rows must already be in group order
                ' for a run to match a group.
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Carry").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Roll").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("DescendingAngle").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Total").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BallSpeed").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("LaunchAngle").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BackSpin").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideSpin").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideAngle").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ClubSpeed").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ShotScore").Index, "{0}")

                ' Std node values for the two hidden columns; report 4 reads them back as the
                ' carry and offline spreads it passes to cs.
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("OfflineStd").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("CarryStd").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("TotalOffline").Index, "{0}")

            End With
        Catch ex As Exception
            MsgBox("FillGrid GrdShots Error: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Read each time report 3 or 4 sets up cs, so a new value applies to the next build.
    ''' </summary>
    Public Property Max_FarewayDist() As Integer
        Get
            Return MaxFarewayDist
        End Get
        Set(ByVal value As Integer)
            MaxFarewayDist = value
        End Set
    End Property
    ''' <summary>
    ''' Passed to cs.MaxWidthDistance by reports 3 and 4.
    ''' </summary>
    Public Property Max_FarewayWidthDist() As Integer
        Get
            Return MaxFarewayWidthDist
        End Get
        Set(ByVal value As Integer)
            MaxFarewayWidthDist = value
        End Set
    End Property
    ''' <summary>
    ''' These values are copied unchanged to cs.DistanceUnit.
    ''' </summary>
    Public Enum Distance_Unit_Measurement
        Feet = 1
        Yards = 2
        Meters = 3
    End Enum

    ''' <summary>
    ''' The setter also pushes the unit to cs at once, so the graph unit changes before the next
    ''' build sets it again.
    ''' </summary>
    Public Property SetDistanceMeasurement() As Distance_Unit_Measurement
        Get
            Return UnitMeasurementDist
        End Get
        Set(ByVal value As Distance_Unit_Measurement)
            UnitMeasurementDist = value
            cs.DistanceUnit = UnitMeasurementDist
        End Set
    End Property
    Public Property TestMode() As Boolean
        Get
            Return Test_Mode
        End Get
        Set(ByVal value As Boolean)
            Test_Mode = value
        End Set
    End Property
    ''' <summary>
    ''' One shot's values, held mostly as text; recID and shotNbr are the only integer fields.
    ''' </summary>
    Public Structure shotDataArray
        Public Item As String
        Public recID As Integer
        Public ballspeed As String
        Public clubspeed As String
        Public launchAngle As String
        Public backSpin As String
        Public sideSpin As String
        Public sideAngle As String
        Public TotalDist As String
        Public TotalDistAvg As String
        Public carryDist As String
        Public carryDistAvg As String
        Public carryOffline As String
        Public carryOfflineAvg As String
        Public score As String
        Public clubPath As String
        Public clubAttack As String
        Public clubFaceAngle As String
        Public TotalSpin As String
        Public offline As String
        Public flightTime As String
        Public maxHeight As String
        Public DateCreated As String
        Public shotNbr As Integer
        Public videoFile As String
        Public BallFile As String
        Public AnnotationVideoFile As String
        Public AnnotationFlagFile As String
    End Structure
    ''' <summary>
    ''' The property is typed as Array but stored into a shotDataArray array, so the assigned value
    ''' must be an array of shotDataArray, or the assignment raises at run time.
    ''' </summary>
    Public Property ShotArray() As Array
        Get
            Return ShotData
        End Get
        Set(ByVal value As Array)
            ShotData = value
        End Set
    End Property

    Public Property Session_Item() As String
        Get
            Return SessionItem
        End Get
        Set(ByVal value As String)
            SessionItem = value
        End Set
    End Property
    ''' <summary>
    ''' The setter also shows the image in picCompanyLogo, which MakeDoc renders on the first page
    ''' whenever it holds an image.
    ''' </summary>
    Public Property CompanyLogo() As System.Drawing.Image
        Get
            Return logo
        End Get
        Set(ByVal value As System.Drawing.Image)
            logo = value
            picCompanyLogo.Image = value
        End Set
    End Property
    Public Property Session_Activity() As String
        Get
            Return SessionActivity
        End Get
        Set(ByVal value As String)
            SessionActivity = value
        End Set
    End Property
    Public Property Company__Name() As String
        Get
            Return Company_Name
        End Get
        Set(ByVal value As String)
            Company_Name = value
        End Set
    End Property
    Public Property Company_Address() As String
        Get
            Return CompanyAddress
        End Get
        Set(ByVal value As String)
            CompanyAddress = value
        End Set
    End Property
    Public Property Company_City() As String
        Get
            Return CompanyCity
        End Get
        Set(ByVal value As String)
            CompanyCity = value
        End Set
    End Property
    Public Property Company_State() As String
        Get
            Return CompanyState
        End Get
        Set(ByVal value As String)
            CompanyState = value
        End Set
    End Property
    Public Property Company_Zip() As String
        Get
            Return CompanyZip
        End Get
        Set(ByVal value As String)
            CompanyZip = value
        End Set
    End Property
    Public Property Company_Email() As String
        Get
            Return CompanyEmail
        End Get
        Set(ByVal value As String)
            CompanyEmail = value
        End Set
    End Property
    Public Property Company_Contact() As String
        Get
            Return CompanyContact
        End Get
        Set(ByVal value As String)
            CompanyContact = value
        End Set
    End Property
    Public Property Company_Fax() As String
        Get
            Return CompanyFax
        End Get
        Set(ByVal value As String)
            CompanyFax = value
        End Set
    End Property
    Public Property Company_Phone() As String
        Get
            Return CompanyPhone
        End Get
        Set(ByVal value As String)
            CompanyPhone = value
        End Set
    End Property
    Public Property CustomerName() As String
        Get
            Return CustName
        End Get
        Set(ByVal value As String)
            CustName = value
        End Set
    End Property
    Public Property SessionName() As String
        Get
            Return SessName
        End Get
        Set(ByVal value As String)
            SessName = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning a grid runs FillGrid at once. showJapanese must already be set for its captions to
    ''' take effect, and the grid must already carry the column keys FillGrid reads.
    ''' </summary>
    Public Property gridShot() As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return grd
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.C1FlexGrid)
            grd = value
            FillGrid()
        End Set
    End Property
    ''' <summary>
    ''' Set this before gridShot. A later change does not redo the captions until gridShot is
    ''' assigned again.
    ''' </summary>
    Public Property showJapanese() As Boolean
        Get
            Return show_Japanese
        End Get
        Set(ByVal value As Boolean)
            show_Japanese = value
        End Set
    End Property

    Public Property grdAnal() As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return grdAnalysis
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.C1FlexGrid)
            grdAnalysis = value
        End Set
    End Property
    Public Property imageSideView() As System.Drawing.Image
        Get
            Return imgSideView
        End Get
        Set(ByVal value As System.Drawing.Image)
            imgSideView = value
        End Set
    End Property

    Public Property imageTopView() As System.Drawing.Image
        Get
            Return imgTopView
        End Get
        Set(ByVal value As System.Drawing.Image)
            imgTopView = value
        End Set
    End Property

    Public Property imageRule() As System.Drawing.Image
        Get
            Return imgRule
        End Get
        Set(ByVal value As System.Drawing.Image)
            imgRule = value
        End Set
    End Property

    Public Property SpeedUnit() As String
        Get
            Return Speed_Unit
        End Get
        Set(ByVal value As String)
            Speed_Unit = value
        End Set
    End Property
    Public Property SpeedNbrLastShot() As String
        Get
            Return SpeedNbr_LastShot
        End Get
        Set(ByVal value As String)
            SpeedNbr_LastShot = value
        End Set
    End Property
    Public Property SpinLastShot() As String
        Get
            Return Spin_LastShot
        End Get
        Set(ByVal value As String)
            Spin_LastShot = value
        End Set
    End Property
    Public Property LaunchLastShot() As String
        Get
            Return Launch_LastShot
        End Get
        Set(ByVal value As String)
            Launch_LastShot = value
        End Set
    End Property
    Public Property SideSpinLastShot() As String
        Get
            Return SideSpin_LastShot
        End Get
        Set(ByVal value As String)
            SideSpin_LastShot = value
        End Set
    End Property
    Public Property SideAngleLastShot() As String
        Get
            Return SideAngle_LastShot
        End Get
        Set(ByVal value As String)
            SideAngle_LastShot = value
        End Set
    End Property
    Public Property CarryLastShot() As String
        Get
            Return Carry_LastShot
        End Get
        Set(ByVal value As String)
            Carry_LastShot = value
        End Set
    End Property
    Public Property OfflineLastShot() As String
        Get
            Return Offline_LastShot
        End Get
        Set(ByVal value As String)
            Offline_LastShot = value
        End Set
    End Property
    Public Property TotalLastShot() As String
        Get
            Return Total_LastShot
        End Get
        Set(ByVal value As String)
            Total_LastShot = value
        End Set
    End Property
    Public Property tmpImage() As System.Drawing.Image
        Get
            Return tmpImg
        End Get
        Set(ByVal value As System.Drawing.Image)
            tmpImg = value
        End Set
    End Property

    Public Property UserId() As Integer
        Get
            Return Uid
        End Get
        Set(ByVal value As Integer)
            Uid = value
        End Set
    End Property


    ''' <summary>
    ''' Reports 1 and 5 first ask for a comment. The build then runs through ShowGrd, not from this
    ''' handler.
    ''' </summary>
    Private Sub picFittingReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFittingReport.Click
        ReportNbr = 1
        GetComment()
    End Sub
    ''' <summary>
    ''' Clears Comment and opens the prompt modeless, owned by this control. If a prompt is already
    ''' open, no new one opens, but the caller has already set ReportNbr, so clicking the other
    ''' comment tile changes which report ShowGrd will build.
    ''' </summary>
    Private Sub GetComment()
        Comment = ""
        If IsNothing(fComment) Then
            fComment = New frmComment
            fComment.setRef(Me)
            fComment.Show(Me)
            fComment.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Precondition: the prompt must be open, because Close raises when fComment is Nothing.
    ''' Clearing the field lets the next GetComment open a fresh prompt.
    ''' </summary>
    Public Sub ShowCancel()
        fComment.Close()
        fComment = Nothing
    End Sub
    ''' <summary>
    ''' Closes the prompt first, then builds with this control disabled, so tile clicks are ignored
    ''' until the preview returns. Comment keeps whatever value it was given while the prompt was
    ''' open. The same precondition as ShowCancel applies.
    ''' </summary>
    Public Sub ShowGrd()
        fComment.Close()
        fComment = Nothing
        Me.Enabled = False
        ShowGrid()
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds the document for ReportNbr and opens the preview. The first build passes no event
    ''' arguments, which makes MakeDoc rethrow so that failures land in the handler here. The
    ''' GenerateDocument handler is attached only while the preview is open, so the preview can
    ''' rebuild, and is removed afterwards so repeated calls do not stack handlers.
    ''' </summary>
    Public Sub ShowGrid()
        Try
            ' With fewer than two rows there is no data row below the header, so no report is
            ' built or shown.
            If grdShot.Rows.Count < 2 Then Exit Sub
            ' The first build runs directly, before the handler is attached, so it happens exactly
            ' once per call.
            MakeDoc(Doc, Nothing)
            Dim vpPrint As New frmPrint()
            AddHandler Doc.GenerateDocument, AddressOf MakeDoc
            vpPrint.cPrint.Document = Doc
            vpPrint.ShowDialog()
            RemoveHandler Doc.GenerateDocument, AddressOf MakeDoc
            vpPrint.Dispose()
            ' Lets pending window messages run after the dialog closes and before the cursor is
            ' reset.
            Application.DoEvents()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Ends the document that the failed build left open before the error is shown.
            Doc.EndDoc()
            MsgBox("Error: " & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Print Error...")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the page layout and the header and footer for the current ReportNbr. MakeDoc calls it
    ''' before StartDoc, so the layout and header and footer are in place before the body is
    ''' rendered. Errors are shown and then swallowed, so the body can still build after a failure
    ''' here.
    ''' </summary>
    Private Sub SetHeaderFooter(ByRef doc As C1.C1PrintDocument.C1PrintDocument)
        Try
            Dim tabT As New C1.C1PrintDocument.RenderTable(doc)
            Dim ri As New C1.C1PrintDocument.RenderControlImage(doc)
            If Not IsNothing(picVectorPro.Image) Then
                ri.Control = picVectorPro
            End If

            With doc
                .DefaultUnit = C1.C1PrintDocument.UnitTypeEnum.Inch
                .PageSettings.Margins.Left = 45
                .PageSettings.Margins.Right = 25
                .PageSettings.Margins.Top = 13
                .PageSettings.Margins.Bottom = 0
                .PageSettings.Landscape = True
                .PageHeader.Height = 30
                .PageFooter.Height = 27
                ' Header: one wide column with two borderless rows. Row 0 holds the title at 24 pt
                ' bold, and row 1 holds the customer and activity at 14 pt.
                Dim tabNew As New C1.C1PrintDocument.RenderTable(doc)
                tabNew.Style.Borders.AllEmpty = True
                tabNew.StyleTableCell.BorderTableHorz.Empty = True
                tabNew.StyleTableCell.BorderTableVert.Empty = True
                tabNew.Columns.AddSome(1)
                tabNew.Body.Rows.AddSome(2)
                tabNew.Columns(0).Width = 262
                tabNew.Columns(0).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
                Dim strH As String = ""
                Select Case ReportNbr
                    Case 1
                        ' The English suffix " Report" is dropped when the UI culture is ja-JP.
                        ' Labels 1, 2, 3, 7, 8 and 6 supply the titles for reports 1 to 6 in that
                        ' order.
                        strH = Label1.Text & IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", " Report", "")
                    Case 2
                        strH = Label2.Text & IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", " Report", "")
                    Case 3
                        strH = Label3.Text & IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", " Report", "")
                    Case 4
                        strH = Label7.Text & IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", " Report", "")
                    Case 5
                        strH = Label8.Text & IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", " Report", "")
                    Case 6
                        strH = Label6.Text & IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", " Report", "")
                End Select
                tabNew.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
                tabNew.Body.Cell(0, 0).RenderText.Text = strH
                tabNew.Body.Cell(1, 0).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 14, FontStyle.Bold)
                ' There are three outcomes. With both a customer and an activity, "For:" is
                ' followed by "Activity:" on the next line. With no activity, a blank "Name:" line
                ' follows any customer text. With an activity but no customer, the text starts
                ' with a line break.
                tabNew.Body.Cell(1, 0).RenderText.Text = IIf(Len(CustName) > 0, "       For: " & CustName, "") & _
                IIf(Len(SessionActivity) > 0, vbCrLf & "Activity: " & SessionActivity, "Name: _________________________________")
                doc.PageHeader.RenderObject = tabNew

                ' All borders are cleared and then only the top border is restored, which gives
                ' one rule above the footer.
                tabT.Style.Borders.AllEmpty = True
                tabT.Style.Borders.Top.Empty = False
                tabT.StyleTableCell.BorderTableHorz.Empty = True
                tabT.StyleTableCell.BorderTableVert.Empty = True
                tabT.Columns.AddSome(4)
                tabT.Body.Rows.AddSome(2)
                tabT.Columns(0).Width = 65
                tabT.Columns(0).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 9, FontStyle.Regular)
                tabT.Columns(1).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
                tabT.Columns(1).Width = 65
                tabT.Columns(1).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 9, FontStyle.Regular)
                tabT.Columns(2).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 9, FontStyle.Regular)
                tabT.Columns(2).Width = 65
                tabT.Columns(3).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 9, FontStyle.Regular)
                tabT.Columns(3).Width = 65
                ' The date is taken when the document is built, so a rebuild from the preview
                ' refreshes it.
                tabT.Body.Cell(0, 0).RenderText.Text = Format(Now(), "dd / MMM/ yyyy  hh:mm")
                ' Contact, company and address each go on their own line. City, state and zip join
                ' the address line, each followed by ", " except the zip. A missing contact or
                ' company leaves its line empty rather than moving the next line up.
                tabT.Body.Cell(0, 1).RenderText.Text = IIf(Len(CompanyContact) > 0, CompanyContact, "") & vbCrLf & _
                    IIf(Len(Company_Name) > 0, Company_Name, "") & vbCrLf & _
                    IIf(Len(CompanyAddress) > 0, CompanyAddress & ", ", "") & _
                        IIf(Len(CompanyCity) > 0, CompanyCity & ", ", "") & _
                        IIf(Len(CompanyState) > 0, CompanyState & ", ", "") & _
                        IIf(Len(CompanyZip) > 0, CompanyZip, "")
                ' Phone, fax and email go on three lines with labels padded to line up; an empty
                ' field leaves a blank line.
                tabT.Body.Cell(0, 2).RenderText.Text = IIf(Len(CompanyPhone) > 0, "Phone: " & CompanyPhone, "") & vbCrLf & _
                IIf(Len(CompanyFax) > 0, "    Fax: " & CompanyFax, "") & vbCrLf & _
            IIf(Len(CompanyEmail) > 0, " Email: " & CompanyEmail, "")
                tabT.Body.Cell(0, 3).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
                ' C1PrintDocument replaces the [@@PageNo@@] and [@@PageCount@@] tags with the page
                ' number and the page total when rendering.
                tabT.Body.Cell(0, 3).RenderText.Text = "Page [@@PageNo@@] of [@@PageCount@@]"
                doc.PageFooter.RenderObject = tabT
            End With
        Catch ex As Exception
            MsgBox("Error SetHeaderFooter: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the whole document: layout, header and footer, logos, the body for ReportNbr, and
    ''' notes for reports 1 and 5. It serves both the first build from ShowGrid, where e is Nothing,
    ''' and the rebuilds the preview requests through GenerateDocument. Several bodies clear, sort
    ''' or subtotal grdShot in place, and that state stays for the next report. After report 4, 5 or
    ''' 6 the rows stay sorted by item and shot, which also changes which row wins a tie in report
    ''' 3.
    ''' </summary>
    Private Sub MakeDoc(ByVal doc As C1.C1PrintDocument.C1PrintDocument, _
    ByVal e As C1.C1PrintDocument.GenerateEventArgs)

        Try
            Dim j As Integer = 0
            Dim imgCount As Integer = 0

            With doc
                .PageSettings.Landscape = True
                SetHeaderFooter(doc)

                .StartDoc()

                ' Dir returns an empty string for a missing file, so the logo is skipped rather
                ' than raising.
                If Len(Dir(Application.StartupPath & "\images\VectorPro logo.bmp")) > 0 Then
                    Dim myImage As Bitmap = ScaledImage(Application.StartupPath & "\images\VectorPro logo.bmp", 133, 24)
                    .RenderDirectImage(225, 200, myImage)
                End If

                ' The company logo is drawn from the picture box as it appears on screen, at a
                ' fixed spot on the first page.
                If Not IsNothing(picCompanyLogo.Image) Then
                    If CompanyLogoSized = False Then
                        CompanyLogoSized = True
                    End If
                    .RenderDirectControlImage(200, 4, picCompanyLogo)
                End If
                Select Case ReportNbr
                    Case 1
                        ' Clear removes the node rows left by an earlier build or report before
                        ' the averages are regrown, so they are not added twice.
                        With grdShot
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Carry").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Total").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BallSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("LaunchAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BackSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Roll").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("DescendingAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ClubSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ShotScore").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("OfflineStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("CarryStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("TotalOffline").Index, "{0}")
                        End With
                        .Style.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Regular)

                        If grdShot.Rows.Count > 2 Then
                            .RenderBlockText(" ")
                            .RenderBlockText(" ")
                            .RenderBlockText(" ")
                            .Style.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Regular)
                            .RenderBlockC1Printable(grdShot)
                            .RenderBlockText(" ")
                        End If

                    ' Shot analysis: regrows the same subtotals as report 1, then prints the
                    ' selected and what-if shots as text, then grdAnalysis, then three view images
                    ' at fixed positions. grdShot itself is not printed in this report.
                    Case 2
                        With grdShot
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Carry").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Total").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BallSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("LaunchAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BackSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Roll").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("DescendingAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ClubSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ShotScore").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("OfflineStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("CarryStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("TotalOffline").Index, "{0}")
                        End With
                        .RenderBlockText(" ")
                        .RenderBlockText(" ")
                        .Style.Font = New System.Drawing.Font("Times New Roman", 8, FontStyle.Regular)

                        .RenderBlockText("Selected Shot")
                        ' The values come from the source grid's selected row. Ball speed, launch,
                        ' side angle, carry, offline and total are formatted to one decimal, while
                        ' back spin and side spin print as stored. The fields are tab-separated in
                        ' one block of text.
                        .RenderBlockText(IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Ball Speed (", res.BallSpeed & " (") & Speed_Unit & "): " & Format(grd(grd.RowSel, "BallSpeed"), "0.0") & vbTab & _
                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Spin: ", res.Spin & ": ") & grd(grd.RowSel, "BackSpin") & vbTab & _
                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Launch: ", res.Launch & ": ") & Format(grd(grd.RowSel, "LaunchAngle"), "0.0") & vbTab & _
                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "SideSpin: ", res.SideSpin & ": ") & grd(grd.RowSel, "SideSpin") & vbTab & _
                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "SideAngle: ", res.SideAngle & ": ") & Format(grd(grd.RowSel, "SideAngle"), "0.0") & vbTab & _
                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Carry: ", res.Carry & ": ") & Format(grd(grd.RowSel, "Carry"), "0.0") & vbTab & _
                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Offline: ", res.OffLine & ": ") & Format(grd(grd.RowSel, "Offline"), "0.0") & vbTab & _
                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Total: ", res.Total & ": ") & Format(grd(grd.RowSel, "Total"), "0.0"))

                        .RenderBlockText(" ")
                        .RenderBlockText("WhatIF Shot")
                        ' Same labels and order as the Selected Shot line, so the two lines can be
                        ' read side by side.
                        .RenderBlockText(IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Ball Speed (", res.BallSpeed & " (") & Speed_Unit & "): " & SpeedNbr_LastShot & vbTab & _
                                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Spin: ", res.Spin & ": ") & Spin_LastShot & vbTab & _
                                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Launch: ", res.Launch & ": ") & Launch_LastShot & vbTab & _
                                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "SideSpin: ", res.SideSpin & ": ") & SideSpin_LastShot & vbTab & _
                                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "SideAngle: ", res.SideAngle & ": ") & SideAngle_LastShot & vbTab & _
                                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Carry: ", res.Carry & ": ") & Carry_LastShot & vbTab & _
                                                            IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Offline: ", res.OffLine & ": ") & Offline_LastShot & vbTab & _
                                                        IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Total: ", res.Total & ": ") & Total_LastShot)
                        .RenderBlockText(" ")
                        .Style.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Regular)

                        .RenderBlockC1Printable(grdAnalysis)
                        ' The three images are stacked at x 167: top view at y 53, the rule at 75
                        ' and the side view at 84. The test-mode sizes are smaller, 380 wide
                        ' instead of 456, with heights 83 and 35 instead of 100 and 42.
                        If Test_Mode = True Then
                            Dim picTopView As Bitmap = ScaledImage("C:\Projects\VectorPro\bin\Images\TopView.bmp", 380, 83)
                            Dim picSideView As Bitmap = ScaledImage("C:\Projects\VectorPro\bin\Images\SideView.bmp", 380, 83)
                            Dim picRule As Bitmap = ScaledImage("C:\Projects\VectorPro\bin\Images\scalelg.bmp", 380, 35)
                            .RenderDirectImage(167, 53, picTopView)
                            .RenderDirectImage(167, 75, picRule)
                            .RenderDirectImage(167, 84, picSideView)
                        Else
                            ' Bitmap.FromFile raises if a view image is missing. ShowGrid's handler
                            ' then ends the document and shows a message, and no preview opens.
                            Dim picTopView As Bitmap = ScaledImage(Application.StartupPath & "\Images\TopView.bmp", 456, 100)
                            Dim picSideView As Bitmap = ScaledImage(Application.StartupPath & "\Images\SideView.bmp", 456, 100)
                            Dim picRule As Bitmap = ScaledImage(Application.StartupPath & "\Images\scalelg.bmp", 456, 42)
                            .RenderDirectImage(167, 53, picTopView)
                            .RenderDirectImage(167, 75, picRule)
                            .RenderDirectImage(167, 84, picSideView)
                        End If
                    ' Practice range: a score card of the best, longest and average shots, then,
                    ' on a new page, a plot of every shot's carry and offline drawn by cs.
                    Case 3
                        imgCount = 0
                        cs.OutPutImageFileName = "Graph.bmp"
                        cs.SetBaseImageFT = "GraphBaseFT.bmp"
                        cs.SetBaseImageYD = "GraphBaseYD.bmp"
                        cs.SetBaseImageMT = "GraphBaseMT.bmp"
                        cs.Max_Distance = Max_FarewayDist
                        cs.MaxWidthDistance = Max_FarewayWidthDist
                        cs.PlotSize_Carry_Diameter = 15
                        cs.PlotSize_Total_Diameter = 15

                        ' Four columns by eleven rows. Row 0 is the title and row 1 the column
                        ' headings. Rows 2 to 10 hold one metric each, named in column 0, with
                        ' Best, Long and Average in columns 1 to 3.
                        Dim scoreTable As New C1.C1PrintDocument.RenderTable(doc)
                        With scoreTable
                            .Style.Borders.AllEmpty = True
                            .StyleTableCell.BorderTableHorz.Empty = True
                            .StyleTableCell.BorderTableVert.Empty = True
                            .Columns.AddSome(4)
                            .Body.Rows.AddSome(11)
                            .Columns(0).Width = 25
                            .Columns(0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
                            .Columns(1).Width = 25
                            .Columns(1).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
                            .Columns(2).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
                            .Columns(2).Width = 25
                            .Columns(3).Width = 25
                            .Columns(3).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
                            With .Body
                                For i As Integer = 2 To 10
                                    .Cell(i, 0).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 10, FontStyle.Bold)
                                Next

                                .Cell(0, 0).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Bold)
                                .Cell(0, 0).RenderText.Text = "Score Card"
                                .Cell(1, 0).RenderText.Text = ""
                                .Cell(1, 1).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Bold)
                                .Cell(1, 1).RenderText.Text = "Best"
                                .Cell(1, 2).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Bold)
                                .Cell(1, 2).RenderText.Text = "Long"
                                .Cell(1, 3).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Bold)
                                .Cell(1, 3).RenderText.Text = "Average"

                                ' Row labels switch to the localized resource under ja-JP; the
                                ' Best, Long and Average headings stay English.
                                .Cell(2, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Carry", res.Carry)
                                .Cell(3, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "OffLine", res.OffLine)
                                .Cell(4, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Total", res.Total)
                                .Cell(5, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Speed", res.Speed)
                                .Cell(6, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Launch", res.Launch)
                                .Cell(7, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Back Spin", res.Spin)
                                .Cell(8, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Side Spin", res.SideSpin)
                                ' The Push/Pull row is filled from the SideAngle column.
                                .Cell(9, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Push/Pull", res.Push_Pull)
                                .Cell(10, 0).RenderText.Text = IIf(CultureInfo.CurrentUICulture.Name <> "ja-JP", "Score", res.Score)

                                ' get best shot
                                grdShot.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                                For i As Integer = 2 To 10
                                    .Cell(i, 1).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 9, FontStyle.Regular)
                                Next
                                ' Subtotals were just cleared, so every row from 1 to TotNbr is a
                                ' shot row.
                                Dim TotNbr As Integer = grdShot.Rows.Count - 1
                                Dim MaxNbr As Double = 0
                                Dim IndexU As Integer = 1
                                ' Strict > keeps the first row on a tie, so if no ShotScore is
                                ' above 0 the Best column reads the first shot.
                                For ii As Integer = 1 To TotNbr
                                    If grdShot.GetData(ii, "ShotScore") > MaxNbr Then
                                        MaxNbr = grdShot.GetData(ii, "ShotScore")
                                        IndexU = ii
                                    End If
                                Next
                                ' Missing cells print empty. Distances and ball speed get one
                                ' decimal, and the other metrics print as stored. Launch gets
                                ' res.degree appended here, while the Long column appends
                                ' Chr(176).
                                .Cell(2, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("Carry").Index)), "", Format(grdShot.GetData(IndexU, grdShot.Cols("Carry").Index), "0.0"))
                                .Cell(3, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("Offline").Index)), "", Format(grdShot.GetData(IndexU, grdShot.Cols("Offline").Index), "0.0"))
                                .Cell(4, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("Total").Index)), "", Format(grdShot.GetData(IndexU, grdShot.Cols("Total").Index), "0.0"))
                                .Cell(5, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("BallSpeed").Index)), "", Format(grdShot.GetData(IndexU, grdShot.Cols("BallSpeed").Index), "0.0"))
                                .Cell(6, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("LaunchAngle").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("LaunchAngle").Index)) & res.degree
                                .Cell(7, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("BackSpin").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("BackSpin").Index))
                                .Cell(8, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("SideSpin").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("SideSpin").Index))
                                .Cell(9, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("SideAngle").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("SideAngle").Index))
                                .Cell(10, 1).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("ShotScore").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("ShotScore").Index))

                                ' get longest shot
                                For i As Integer = 2 To 10
                                    .Cell(i, 2).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 9, FontStyle.Regular)
                                Next

                                ' Example: carries 140, 152 and 152 pick row 2, and the Long
                                ' column then shows every metric of that row, not just its carry.
                                MaxNbr = 0
                                IndexU = 1
                                For ii As Integer = 1 To TotNbr
                                    ' The Long column uses the same search on Carry. The first
                                    ' longest carry wins ties, and the first shot is read when no
                                    ' carry is above 0.
                                    If grdShot.GetData(ii, "Carry") > MaxNbr Then
                                        MaxNbr = grdShot.GetData(ii, "Carry")
                                        IndexU = ii
                                    End If
                                Next
                                .Cell(2, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("Carry").Index)), "", Format(grdShot.GetData(IndexU, grdShot.Cols("Carry").Index), "0.0"))
                                .Cell(3, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("Offline").Index)), "", Format(grdShot.GetData(IndexU, grdShot.Cols("Offline").Index), "0.0"))
                                .Cell(4, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("Total").Index)), "", Format(grdShot.GetData(IndexU, grdShot.Cols("Total").Index), "0.0"))
                                .Cell(5, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("BallSpeed").Index)), "", Format(grdShot.GetData(IndexU, grdShot.Cols("BallSpeed").Index), "0.0"))
                                .Cell(6, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("LaunchAngle").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("LaunchAngle").Index)) & Chr(176) ' "°"
                                .Cell(7, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("BackSpin").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("BackSpin").Index))
                                .Cell(8, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("SideSpin").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("SideSpin").Index))
                                .Cell(9, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("SideAngle").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("SideAngle").Index))
                                .Cell(10, 2).RenderText.Text = IIf(IsNothing(grdShot.GetData(IndexU, grdShot.Cols("ShotScore").Index)), "", grdShot.GetData(IndexU, grdShot.Cols("ShotScore").Index))

                                For i As Integer = 2 To 10
                                    .Cell(i, 3).StyleTableCell.Font = New System.Drawing.Font("Times New Roman", 9, FontStyle.Regular)
                                Next

                                ' Average
                                grdShot.Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                                ' Rows minus one equals the number of shots. ShowGrid requires at
                                ' least two rows, so the divisor is at least 1.
                                Dim TotNbr2 As Integer = grdShot.Rows.Count - 1
                                Dim SumNbr As Double = 0
                                For ii As Integer = 1 To TotNbr2
                                    ' Each value is formatted to one decimal and read back with
                                    ' Val before summing, so rounding happens per shot. A blank
                                    ' cell adds 0 but still counts in TotNbr2. Example: carries
                                    ' 150.04 and 159.96 become 150.0 and 160.0, which sum to 310.0
                                    ' and print as an average of "155.0".
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("Carry").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("Carry").Index), "0.0")))
                                Next
                                .Cell(2, 3).RenderText.Text = Format(SumNbr / TotNbr2, "0.0")

                                SumNbr = 0
                                For ii As Integer = 1 To TotNbr2
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("Offline").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("Offline").Index), "0.0")))
                                Next
                                .Cell(3, 3).RenderText.Text = Format(SumNbr / TotNbr2, "0.0")

                                SumNbr = 0
                                For ii As Integer = 1 To TotNbr2
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("Total").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("Total").Index), "0.0")))
                                Next
                                .Cell(4, 3).RenderText.Text = Format(SumNbr / TotNbr2, "0.0")

                                SumNbr = 0
                                For ii As Integer = 1 To TotNbr2
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("BallSpeed").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("BallSpeed").Index), "0.0")))
                                Next
                                .Cell(5, 3).RenderText.Text = Format(SumNbr / TotNbr2, "0.0")

                                SumNbr = 0
                                For ii As Integer = 1 To TotNbr2
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("LaunchAngle").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("LaunchAngle").Index), "0.0")))
                                Next
                                .Cell(6, 3).RenderText.Text = Format(SumNbr / TotNbr2, "0.0")

                                SumNbr = 0
                                For ii As Integer = 1 To TotNbr2
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("BackSpin").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("BackSpin").Index), "0.0")))
                                Next
                                ' Back spin is cut to a whole number by Int: 2500 and 2801 average
                                ' 2650.5, which prints as 2650.
                                .Cell(7, 3).RenderText.Text = Int(SumNbr / TotNbr2)

                                SumNbr = 0
                                For ii As Integer = 1 To TotNbr2
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("SideSpin").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("SideSpin").Index), "0.0")))
                                Next
                                ' Int rounds toward negative infinity, so side spins -300 and 99
                                ' sum to -201 and average -100.5, which prints as -101.
                                .Cell(8, 3).RenderText.Text = Int(SumNbr / TotNbr2)

                                SumNbr = 0
                                For ii As Integer = 1 To TotNbr2
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("SideAngle").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("SideAngle").Index), "0.0")))
                                Next
                                .Cell(9, 3).RenderText.Text = Format(SumNbr / TotNbr2, "0.0")

                                SumNbr = 0
                                For ii As Integer = 1 To TotNbr2
                                    SumNbr += Val(IIf(IsNothing(grdShot.GetData(ii, grdShot.Cols("ShotScore").Index)), "", Format(grdShot.GetData(ii, grdShot.Cols("ShotScore").Index), "0.0")))
                                Next
                                .Cell(10, 3).RenderText.Text = Format(SumNbr / TotNbr2, "0.0")
                            End With
                        End With
                        With grdShot
                            ' Subtotals are left cleared after the score card, so grdShot holds
                            ' only shot rows when the plot loop below runs.
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                        End With
                        .RenderBlockText(" ")
                        .RenderBlockText(" ")
                        ' The score card fills the first page, and the field plot starts on a new
                        ' page.
                        .RenderBlock(scoreTable)
                        .NewPage()
                        .Style.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Bold)
                        .RenderBlockText("Field Display")

                        ' The cs settings are repeated here, this time with the current distance
                        ' unit, which the earlier block did not set.
                        cs.OutPutImageFileName = "Graph.bmp"
                        cs.SetBaseImageFT = "GraphBaseFT.bmp"
                        cs.SetBaseImageYD = "GraphBaseYD.bmp"
                        cs.SetBaseImageMT = "GraphBaseMT.bmp"
                        cs.DistanceUnit = UnitMeasurementDist
                        cs.Max_Distance = MaxFarewayDist
                        cs.MaxWidthDistance = MaxFarewayWidthDist
                        ' Zeroes the first 200 slots so values from an earlier plot with more
                        ' points do not carry over.
                        resetCSData()
                        ' One slot per shot, all red: slot i - 1 holds the carry and offline of
                        ' shot row i, and its total is set to 0.
                        For i As Integer = 1 To grdShot.Rows.Count - 1
                            cs.AvgCarry(i - 1) = grdShot.GetData(i, "Carry")
                            cs.AvgCarryStdev(i) = 0
                            cs.AvgTotal(i - 1) = 0
                            cs.AvgTotalOffline(i) = 0
                            cs.CarryColor(i - 1) = Color.Red
                            cs.AvgOffLine(i - 1) = grdShot.GetData(i, "offline")
                            cs.AvgOffLineStdev(i - 1) = 0
                            imgCount += 1
                        Next
                        ' The image read back below is the file named in OutPutImageFileName,
                        ' under the imagePath set in New.
                        cs.GraphPoints()

                        ' Scaled to 798 x 304 for the page.
                        Dim myImage As Bitmap = ScaledImage(Application.StartupPath & "\Images\Graph.bmp", 798, 304)
                        .RenderBlockText(" ")
                        .RenderBlockImage(myImage)
                    ' Shot summary: groups grdShot by item, prints one colored row per group in
                    ' grdShotSubTotal, and plots each group's averages and spreads in the matching
                    ' color.
                    Case 4
                        imgCount = 0
                        With grdShot
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                            ' Sorts ascending on the columns from Item through Shot, so each
                            ' item's shots are contiguous, which Subtotal needs to form one group
                            ' per item.
                            .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, _
                                  grdShot.Cols("item").Index, _
                                  grdShot.Cols("Shot").Index)
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Carry").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Total").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BallSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("LaunchAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BackSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Roll").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("DescendingAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ClubSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ShotScore").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("OfflineStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("CarryStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("TotalOffline").Index, "{0}")
                        End With
                        ' Collapses the outline to the level-0 node rows. The loop below still
                        ' visits every row, including the collapsed ones.
                        grdShot.Tree.Show(0)


                        cs.OutPutImageFileName = "Graph.bmp"
                        cs.SetBaseImageFT = "GraphBaseFT.bmp"
                        cs.SetBaseImageYD = "GraphBaseYD.bmp"
                        cs.SetBaseImageMT = "GraphBaseMT.bmp"
                        cs.DistanceUnit = UnitMeasurementDist
                        cs.Max_Distance = MaxFarewayDist
                        cs.MaxWidthDistance = MaxFarewayWidthDist
                        cs.PlotSize_Carry_Diameter = 15
                        cs.PlotSize_Total_Diameter = 15
                        resetCSData()
                        For i As Integer = 1 To grdShot.Rows.Count - 1
                            ' Node rows have no shot number, so Val(Shot) = 0 marks them. imgCount
                            ' numbers the groups from 0; it is the cs slot, and imgCount plus one
                            ' is the row in grdShotSubTotal.
                            If Val(grdShot.GetData(i, "Shot")) = 0 Then
                                ' Setting the count to imgCount + 2 (the header plus the groups so
                                ' far) also drops rows left from an earlier build when the first
                                ' group is written.
                                grdShotSubTotal.Rows.Count = imgCount + 2
                                For i2 As Integer = 0 To grdShot.Cols.Count - 1
                                    ' Copied by column index, which is why FillGrid gives both
                                    ' grids the same layout.
                                    grdShotSubTotal.SetData(imgCount + 1, i2, grdShot.GetData(i, i2))
                                Next
                                cs.DistanceUnit = UnitMeasurementDist
                                cs.AvgCarry(imgCount) = grdShot.GetData(i, "Carry")
                                cs.AvgCarryStdev(imgCount) = grdShot.GetData(i, "CarryStd")
                                cs.AvgTotal(imgCount) = grdShot.GetData(i, "Total")
                                cs.AvgTotalOffline(imgCount) = grdShot.GetData(i, "TotalOffline")
                                ' j cycles through six colors, so groups 0 to 7 get Red, Navy,
                                ' LimeGreen, Lavender, Coral, Black, Red and Navy. The same color
                                ' is used for the plot slot and for the printed row.
                                Select Case j
                                    Case 0
                                        cs.CarryColor(imgCount) = Color.Red
                                        j += 1
                                    Case 1
                                        cs.CarryColor(imgCount) = Color.Navy
                                        j += 1
                                    Case 2
                                        cs.CarryColor(imgCount) = Color.LimeGreen
                                        j += 1
                                    Case 3
                                        cs.CarryColor(imgCount) = Color.Lavender
                                        j += 1
                                    Case 4
                                        cs.CarryColor(imgCount) = Color.Coral
                                        j += 1
                                    Case 5
                                        cs.CarryColor(imgCount) = Color.Black
                                        j = 0
                                End Select

                                Dim rng As C1.Win.C1FlexGrid.CellRange
                                ' Colors columns 0 to 24 of the group's row with white text on the
                                ' group color, so the grid needs at least 25 columns.
                                rng = grdShotSubTotal.GetCellRange(imgCount + 1, 0, imgCount + 1, 24)
                                rng.StyleNew.BackColor = cs.CarryColor(imgCount)
                                rng.StyleNew.ForeColor = Color.White

                                cs.AvgOffLine(imgCount) = grdShot.GetData(i, "offline")
                                ' These come from the Std node values of the hidden columns and
                                ' give each group's spread.
                                cs.AvgOffLineStdev(imgCount) = grdShot.GetData(i, "OffLineStd")
                                imgCount += 1
                            End If
                        Next
                        ' The colored table prints above the plot, and each row's color matches
                        ' its plotted group.
                        .RenderBlockText(" ")
                        .RenderBlockText(" ")
                        .RenderBlockC1Printable(grdShotSubTotal)

                        ' cs now holds one slot per group, filled from slot 0 up.
                        cs.GraphPoints()

                        ' Read back and scaled to 945 x 315, wider than report 3's plot.
                        Dim myImage2 As Bitmap = ScaledImage(Application.StartupPath & "\Images\Graph.bmp", 945, 315)
                        .RenderBlockText(" ")
                        .RenderBlockImage(myImage2)
                    ' Lesson summary: the same sorting and subtotals as report 4, but the outline
                    ' is expanded so each group's shots print under their node row, followed by
                    ' the notes section.
                    Case 5
                        With grdShot
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                            .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, _
                                  grdShot.Cols("item").Index, _
                                  grdShot.Cols("Shot").Index)

                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Carry").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Total").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BallSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("LaunchAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BackSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Roll").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("DescendingAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ClubSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ShotScore").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("OfflineStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("CarryStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("TotalOffline").Index, "{0}")
                        End With
                        ' Show(1) expands the level-0 nodes, so the shot rows print under each
                        ' group.
                        grdShot.Tree.Show(1)

                        .RenderBlockText(" ")
                        .RenderBlockText(" ")
                        .RenderBlockC1Printable(Me.grdShot)
                    ' Same body as report 5, without the notes section.
                    Case 6
                        With grdShot
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                            .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, _
                                  grdShot.Cols("item").Index, _
                                  grdShot.Cols("Shot").Index)
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Carry").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Total").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BallSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("LaunchAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("BackSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideSpin").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Roll").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("DescendingAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("SideAngle").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ClubSpeed").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("ShotScore").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("OfflineStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Std, 0, 1, 1, .Cols("CarryStd").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("Offline").Index, "{0}")
                            .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Average, 0, 1, 1, .Cols("TotalOffline").Index, "{0}")
                        End With
                        grdShot.Tree.Show(1)

                        .RenderBlockText(" ")
                        .RenderBlockText(" ")
                        .RenderBlockC1Printable(Me.grdShot)
                End Select

                ' Notes appear only for reports 1 and 5. Report 5 uses a 16 pt "Instructor Notes:"
                ' heading and report 1 a 14 pt "Notes:" heading.
                If ReportNbr = 1 Or ReportNbr = 5 Then
                    .RenderBlockText(" ")
                    If ReportNbr = 5 Then
                        .Style.Font = New System.Drawing.Font("Times New Roman", 16, FontStyle.Bold)
                        .RenderBlockText("Instructor Notes:")
                    Else
                        .Style.Font = New System.Drawing.Font("Times New Roman", 14, FontStyle.Bold)
                        .RenderBlockText("Notes:")
                    End If
                    .Style.Font = New System.Drawing.Font("Times New Roman", 12, FontStyle.Regular)
                    ' An empty Comment prints seven blank lines to write on instead of the text.
                    If Len(Comment) > 0 Then
                        .RenderBlockText(" ")
                        ' The inline text is closed with RenderInlineEnd before the document ends.
                        .RenderInlineText(Comment)
                        .RenderInlineEnd()
                    Else
                        .RenderBlockText("________________________________________________________________________________________")
                        .RenderBlockText("________________________________________________________________________________________")
                        .RenderBlockText("________________________________________________________________________________________")
                        .RenderBlockText("________________________________________________________________________________________")
                        .RenderBlockText("________________________________________________________________________________________")
                        .RenderBlockText("________________________________________________________________________________________")
                        .RenderBlockText("________________________________________________________________________________________")
                    End If

                End If
                .EndDoc()
            End With
        Catch ex As Exception
            ' Built from ShowGrid (no event arguments): its handler ends the document and shows the
            ' error, and no preview opens. A rebuild from the preview ends the document here.
            If IsNothing(e) Then Throw
            doc.EndDoc()
            MsgBox("Error Print MakeDoc: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' The image file scaled to width x height. The file's image is released at once, so the file is
    ''' not held open (Graph.bmp is written again by the next report).
    ''' </summary>
    Private Function ScaledImage(ByVal file As String, ByVal width As Integer, ByVal height As Integer) As Bitmap
        ' Width and height are in pixels, and the aspect ratio is not kept, so each caller gives
        ' both sizes.
        Using img As Image = Bitmap.FromFile(file)
            Return New Bitmap(img, width, height)
        End Using
    End Function
    ''' <summary>
    ''' Clears slots 0 to 199 of each cs series. The plot loops write from slot 0 upward, so a slot
    ''' past 199 is never cleared.
    ''' </summary>
    Private Sub resetCSData()
        For i As Integer = 0 To 199
            cs.AvgCarry(i) = 0
            cs.AvgOffLine(i) = 0
            cs.AvgCarryStdev(i) = 0
            cs.AvgOffLineStdev(i) = 0
            cs.AvgTotal(i) = 0
            cs.AvgTotalOffline(i) = 0
        Next
    End Sub

    Private Sub picFittingReport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFittingReport.MouseEnter
        Me.PicFittingBack.Visible = True

    End Sub

    Private Sub picFittingReport_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFittingReport.MouseLeave
        Me.PicFittingBack.Visible = False
    End Sub

    ''' <summary>
    ''' Reports 2, 3, 4 and 6 build right away with the control disabled, so further tile clicks are
    ''' ignored until the preview closes.
    ''' </summary>
    Private Sub picShotAnal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picShotAnal.Click
        Me.Enabled = False
        ReportNbr = 2
        ShowGrid()
        Me.Enabled = True
    End Sub



    Private Sub picShotSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picShotSummary.Click
        Me.Enabled = False
        ReportNbr = 4
        ShowGrid()
        Me.Enabled = True
    End Sub
    Private Sub picShotSummary_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShotSummary.MouseEnter
        Me.ShotSummaryBack.Visible = True
    End Sub
    Private Sub picShotSummary_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShotSummary.MouseLeave
        Me.ShotSummaryBack.Visible = False
    End Sub
    Private Sub picShotReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShotReport.Click
        Me.Enabled = False
        ReportNbr = 6
        ShowGrid()
        Me.Enabled = True
    End Sub
    Private Sub picShotReport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShotReport.MouseEnter
        Me.ShotReportBack.Visible = True
    End Sub
    Private Sub picShotReport_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picShotReport.MouseLeave
        Me.ShotReportBack.Visible = False
    End Sub
    Private Sub picPracticeRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPracticeRange.Click
        Me.Enabled = False
        ReportNbr = 3
        ShowGrid()
        Me.Enabled = True
    End Sub


    Private Sub picPracticeRange_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPracticeRange.MouseEnter
        Me.PracticeRangeBack.Visible = True
    End Sub
    Private Sub picPracticeRange_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPracticeRange.MouseLeave
        Me.PracticeRangeBack.Visible = False
    End Sub
    ''' <summary>
    ''' Like the fitting tile, this sets report 5 and asks for a comment first.
    ''' </summary>
    Private Sub picLessonSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLessonSummary.Click
        ReportNbr = 5
        GetComment()
    End Sub
    Private Sub picLessonSummary_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLessonSummary.MouseEnter
        Me.lessonSummaryBack.Visible = True
    End Sub
    Private Sub picLessonSummary_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLessonSummary.MouseLeave
        Me.lessonSummaryBack.Visible = False
    End Sub


    ''' <summary>
    ''' A right-click above Label4 toggles grdShot between the panel's top-left (left 0, top 11) and
    ''' the position stored in its Tag.
    ''' </summary>
    Private Sub Panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If e.Y < Label4.Top Then
                If grdShot.Left <> 0 Then
                    grdShot.Left = 0
                    grdShot.Top = 11
                Else
                    ' Left comes from Tag characters 5 to 7 and Top from characters 10 to 12,
                    ' since Mid is 1-based. Example: a tag whose characters 5 to 7 are "120" and
                    ' 10 to 12 are "045" puts the grid at left 120, top 45; non-digits read as 0.
                    grdShot.Left = Val(Mid(grdShot.Tag, 5, 3))
                    grdShot.Top = Val(Mid(grdShot.Tag, 10, 3))
                End If
            End If
        End If
    End Sub

End Class
