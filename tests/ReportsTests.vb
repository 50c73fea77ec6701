Imports System.Reflection
Imports C1.C1PrintDocument
Imports C1.Win.C1FlexGrid
Imports Xunit

Public Class ReportsTests
    ' Form1.grdShot's columns, in its order.
    Private Const ShotColumns As String = "Item0;Item;Shot;Plot;ShotScore;BallSpeed;LaunchAngle;TotalSpin;BackSpin;SideSpin;SideAngle;" &
        "ClubSpeed;Carry;Offline;FlightTime;Total;Roll;DescendingAngle;GroupScore;MaxHeight;When;AngleOfAttack;FaceAngle;ClubPath;CarryStd;OffLineStd;TotalOffline"

    ''' <summary>Shots as Form1.AddRow puts them in its grid: club, shot, score, ball speed, launch,
    ''' back spin, carry, offline, total.</summary>
    Private Shared Function Shots() As C1FlexGrid
        ' ColumnInfo with the ";"-separated list makes one named column per name in that order,
        ' which the SetData calls by name below rely on.
        Dim g As New C1FlexGrid() With {.ColumnInfo = ShotColumns}
        ' With no fixed column, column 0 is Item0 and the indexes match the names list. The grid
        ' keeps its fixed header row 0.
        g.Cols.Fixed = 0
        Dim data(,) As Object = {{"Driver", 1, 80.0, 150.2, 12.1, 2600, 230.4, 3.0, 250.1},
                                 {"Driver", 2, 90.0, 152.0, 11.5, 2450, 240.0, -1.0, 262.3},
                                 {"Driver", 3, 70.0, 149.1, 12.8, 2700, 226.5, 4.0, 245.0},
                                 {"7 Iron", 1, 60.0, 118.4, 17.9, 6100, 150.3, 2.0, 160.0},
                                 {"7 Iron", 2, 65.0, 120.0, 18.2, 6300, 156.7, -5.0, 165.2}}
        For i As Integer = 0 To data.GetUpperBound(0)
            ' Each shot appends one row after the header, so the shots are rows 1 to 5 and
            ' Rows.Count ends at 6.
            g.Rows.Count += 1
            Dim r As Integer = g.Rows.Count - 1
            g.SetData(r, "Item0", data(i, 0))
            g.SetData(r, "Item", data(i, 0))
            ' Select pairs each name with its index k, so name k takes data column k + 1: Shot
            ' from column 1 through Total from column 8.
            For Each c In {"Shot", "ShotScore", "BallSpeed", "LaunchAngle", "BackSpin", "Carry", "Offline", "Total"}.Select(Function(n, k) New With {n, k})
                g.SetData(r, c.n, data(i, c.k + 1))
            Next
            ' CarryStd holds the carry, and OffLineStd and TotalOffline hold the offline. A Std
            ' subtotal on those columns then works on the raw shot values.
            g.SetData(r, "CarryStd", data(i, 6))
            g.SetData(r, "OffLineStd", data(i, 7))
            g.SetData(r, "TotalOffline", data(i, 7))
        Next
        ' Row 2 is the second driver shot (ball speed 152.0), which the Shot Analysis report
        ' prints as the selected shot.
        g.Select(2, 1)
        Return g
    End Function

    ''' <summary>The report panel on a form, given the shots, the analysis table and the studio.</summary>
    Private Shared Function Panel() As cReports.cReports
        ' The panel is put on a form that is really shown, so its controls exist and are laid out
        ' before the report pictures are clicked.
        Dim f As New Form With {.ClientSize = New Size(640, 470)}
        Dim rep As New cReports.cReports()
        f.Controls.Add(rep)
        f.Show()
        ' The customer and company text set here are what HasHeaderAndFooter looks for on every
        ' page.
        rep.CustomerName = "Pat Student"
        rep.Session_Activity = "Range session"
        rep.Company__Name = "Fairway Studio"
        rep.Company_Phone = "555-0100"
        rep.SpeedUnit = "MPH"
        ' SpeedNbrLastShot is the second ball speed the analysis page prints, next to the selected
        ' shot's 152.0.
        rep.SpeedNbrLastShot = "155.5"
        rep.gridShot = Shots()
        Dim anal As New C1FlexGrid() With {.ColumnInfo = "a;b;c"}
        anal.Rows.Count = 3
        anal.SetData(0, 1, 10.5, True)
        anal.SetData(1, 0, 2500, True)
        ' The analysis grid keeps its default fixed row 0; the 231.7 in row 1 is the value the
        ' Shot Analysis page is checked for.
        anal.SetData(1, 1, 231.7, True)
        rep.grdAnal = anal
        Return rep
    End Function

    ''' <summary>Clicks the report's picture as the user does (for reports 1 and 5 then writes the
    ''' notes and clicks OK) and returns the pages that the preview shows, closing it.</summary>
    Private Shared Function Report(ByVal rep As cReports.cReports, ByVal picture As String, Optional ByVal notes As String = Nothing) As List(Of Page)
        Dim pages As List(Of Page) = Nothing
        Dim stray As String = Nothing
        ' A WinForms Timer ticks through this thread's message loop, which keeps running while the
        ' click's modal preview is open. Its handler can therefore read and close the preview that
        ' would otherwise hold OnClick.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If TypeOf f Is cReports.frmPrint Then
                                       ' The pages are copied into a list before Close, so they
                                       ' stay readable after the preview form is gone.
                                       pages = f.Controls.OfType(Of cReports.PagePreview)().Single().Document.Pages.ToList()
                                       f.Close()
                                   ElseIf f.GetType() IsNot GetType(Form) AndAlso Not TypeOf f Is cReports.frmComment Then
                                       stray = f.GetType().Name & " " & f.Text
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Dim pic As Control = rep.Controls.Find(picture, True)(0)
        ' For reports that ask for notes, OnClick returns with frmComment still open, and the
        ' preview comes only after OK below. For the other reports the preview is shown and closed
        ' within this call.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pic, {EventArgs.Empty})
        If notes IsNot Nothing Then
            Dim c As Form = Application.OpenForms.OfType(Of cReports.frmComment)().Single()
            c.Controls.Find("txtComment", True)(0).Text = notes
            CType(c.Controls.Find("butOk", True)(0), Button).PerformClick()
        End If
        ' The timer is stopped once the pages are taken, so it cannot close windows belonging to
        ' the next report.
        t.Stop()
        ' The stray window is checked before the pages, so a failure names the window that got in
        ' the way.
        Assert.Null(stray)
        Assert.NotNull(pages)
        Return pages
    End Function

    ''' <summary>Red shot dots inside the green field of the graph drawn on the page.</summary>
    Private Shared Function GraphDots(ByVal page As Bitmap) As Integer
        ' The first pass finds the bounding box of the field green, sampling every second pixel.
        ' The box starts inverted at the page size, so a page with no green gives empty loops and
        ' a count of 0.
        Dim x0 As Integer = page.Width, y0 As Integer = page.Height, x1 As Integer = 0, y1 As Integer = 0
        For y As Integer = 0 To page.Height - 1 Step 2
            For x As Integer = 0 To page.Width - 1 Step 2
                If page.GetPixel(x, y).ToArgb() = Color.FromArgb(46, 107, 46).ToArgb() Then
                    x0 = Math.Min(x0, x) : y0 = Math.Min(y0, y) : x1 = Math.Max(x1, x) : y1 = Math.Max(y1, y)
                End If
            Next
        Next
        Dim n As Integer = 0
        ' The second pass checks every pixel in the box and counts those with red above 200 and
        ' green and blue below 60, so near-red shades count along with pure red.
        For y As Integer = y0 To y1
            For x As Integer = x0 To x1
                Dim p As Color = page.GetPixel(x, y)
                If p.R > 200 AndAlso p.G < 60 AndAlso p.B < 60 Then n += 1
            Next
        Next
        Return n
    End Function

    Private Shared Sub HasHeaderAndFooter(ByVal pages As List(Of Page), ByVal title As String)
        Assert.Contains(title, pages(0).Text)
        For i As Integer = 0 To pages.Count - 1
            Assert.Contains("For: Pat Student", pages(i).Text)
            Assert.Contains("Fairway Studio", pages(i).Text)
            ' Page numbers are 1-based: the second of two pages must read "Page 2 of 2".
            Assert.Contains("Page " & (i + 1) & " of " & pages.Count, pages(i).Text)
        Next
    End Sub

    <Fact>
    Public Sub ReportsWithNotesPrintTheShotsTheirAveragesAndTheNotes()
        If RunElsewhere() Then Return
        Dim rep As cReports.cReports = Panel()
        ' The notes typed into frmComment must appear in the report they were written for.
        Dim fitting As List(Of Page) = Report(rep, "picFittingReport", "Keep the head still")
        HasHeaderAndFooter(fitting, "Fitting Report")
        Dim text As String = String.Join(vbLf, fitting.Select(Function(p) p.Text))
        ' Each shot's carry, and the driver's average carry (230.4 + 240 + 226.5) / 3.
        Assert.Contains("226.5", text)
        Assert.Contains("232.3", text)
        Assert.Contains("Notes:", text)
        Assert.Contains("Keep the head still", text)

        Dim lesson As List(Of Page) = Report(rep, "picLessonSummary", "Grip lighter")
        HasHeaderAndFooter(lesson, "Lesson Summary Report")
        text = String.Join(vbLf, lesson.Select(Function(p) p.Text))
        Assert.Contains("7 Iron", text)
        ' The 7 Iron's average carry is (150.3 + 156.7) / 2 = 153.5.
        Assert.Contains("153.5", text)
        Assert.Contains("Instructor Notes:", text)
        Assert.Contains("Grip lighter", text)
        ' Notes given for the fitting report must not carry over into the lesson summary, which
        ' has its own.
        Assert.DoesNotContain("Keep the head still", text)
    End Sub

    <Fact>
    Public Sub ReportsPrintTheSelectedShotTheScoreCardTheGroupsAndTheFieldGraph()
        If RunElsewhere() Then Return
        Dim rep As cReports.cReports = Panel()
        Dim anal As List(Of Page) = Report(rep, "picShotAnal")
        HasHeaderAndFooter(anal, "Shot Analysis Report")
        ' The selected shot (row 2 of the caller's grid), the what-if shot and the analysis table.
        Assert.Contains("Ball Speed (MPH): 152.0", anal(0).Text)
        Assert.Contains("Ball Speed (MPH): 155.5", anal(0).Text)
        ' 231.7 comes from row 1 of the analysis grid that Panel hands to the report.
        Assert.Contains("231.7", anal(0).Text)

        Dim range As List(Of Page) = Report(rep, "picPracticeRange")
        HasHeaderAndFooter(range, "Practice Range Report")
        ' Exactly two pages: the score card first, then the field graph.
        Assert.Equal(2, range.Count)
        ' Best shot by score is the 240.0 carry; the average carry of the five shots is 200.8.
        Assert.Contains("Score Card", range(0).Text)
        Assert.Contains("240.0", range(0).Text)
        Assert.Contains("200.8", range(0).Text)
        Assert.Contains("Field Display", range(1).Text)
        ' At least one red dot inside the green field shows the shots were drawn on the graph.
        Assert.True(GraphDots(range(1).Image) > 0)

        Dim summary As List(Of Page) = Report(rep, "picShotSummary")
        HasHeaderAndFooter(summary, "Shot Summary Report")
        Dim text As String = String.Join(vbLf, summary.Select(Function(p) p.Text))
        ' One row for each club with its averages, then the graph of the groups.
        Assert.Contains("153.5", text)
        Assert.Contains("232.3", text)
        ' 226.5 is a single driver carry, so its absence shows the summary prints each club's
        ' averages rather than the shots.
        Assert.DoesNotContain("226.5", text)
        Assert.True(summary.Sum(Function(p) GraphDots(p.Image)) > 0)
        ' The graph of the groups is drawn on the chosen unit's scale (yards, the default).
        Assert.Equal(cShotSummary.cShotSummary.Distance_Unit_Measurement.Yards, CType(rep.Controls.Find("cs", True)(0), cShotSummary.cShotSummary).DistanceUnit)

        Dim shots As List(Of Page) = Report(rep, "picShotReport")
        HasHeaderAndFooter(shots, "Shot Report")
        text = String.Join(vbLf, shots.Select(Function(p) p.Text))
        Assert.Contains("226.5", text)
        Assert.Contains("232.3", text)
        ' The Shot Report asks for no notes, so no notes heading may appear.
        Assert.DoesNotContain("Notes:", text)
    End Sub

    <Fact>
    Public Sub SubtotalPutsEachGroupsAverageAndSampleDeviationInARowAboveIt()
        ' This test needs neither the program folder nor a shown form, so it runs in the test
        ' runner without RunElsewhere.
        Dim g As C1FlexGrid = Shots()
        ' As Form1.AddRow calls it, again after each shot: the rows above the groups are kept.
        For n As Integer = 1 To 2
            ' Groups are formed on column 1 (Item) at level 0, and "{0}" puts the group's club
            ' name in its subtotal row. The Std subtotal on the next line fills the same rows.
            g.Subtotal(AggregateEnum.Average, 0, 1, 1, g.Cols("Offline").Index, "{0}")
            g.Subtotal(AggregateEnum.Std, 0, 1, 1, g.Cols("OffLineStd").Index, "{0}")
        Next
        ' The header, 5 shots and one subtotal row per club (2) make 8. The second round must
        ' replace those rows, not add more.
        Assert.Equal(8, g.Rows.Count)
        Assert.Equal("Driver", g.GetData(1, "Item"))
        Assert.Null(g.GetData(1, "Shot"))
        ' Offlines 3, -1 and 4: average 2, sample deviation sqrt(14 / 2).
        Assert.Equal(2.0, CDbl(g.GetData(1, "Offline")), 6)
        ' The column is looked up as "offlinestd"; the test relies on the column name lookup
        ' ignoring case.
        Assert.Equal(Math.Sqrt(7), CDbl(g.GetData(1, "offlinestd")), 6)
        ' Rows 2 to 4 hold the three drivers, so the 7 Iron's subtotal row is row 5.
        Assert.Equal("7 Iron", g.GetData(5, "Item"))
        ' The 7 Iron offlines 2 and -5 average -1.5.
        Assert.Equal(-1.5, CDbl(g.GetData(5, "Offline")), 6)
        g.Subtotal(AggregateEnum.Clear)
        Assert.Equal(6, g.Rows.Count)
        ' Clear removes both subtotal rows, so row 1 is the first driver shot again, with its
        ' offline of 3.
        Assert.Equal(3.0, CDbl(g.GetData(1, "Offline")))
    End Sub
End Class
