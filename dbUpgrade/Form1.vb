' Carries data from a backup Jet database into a fresh v.mdb in the program folder. With "AUTO" on
' the command line, StartProcess archives v_BakAuto.mdb under a timestamped v_bak name and
' replaces v.mdb with vtemp.mdb. It then selects the archive in the list box, which is how every
' later step finds the backup. Five tables are copied column by column where the names still exist
' in v.mdb, with fix-ups for tShotData and lkuItem drawn from vTemp.mdb, vAdd.mdb and vRemove.mdb.
' The form-level strings InSertSql and SelectSql carry generated SQL between the builder and the
' executor.
Imports ADODB
''' <summary>
''' Every step runs on the UI thread, and most failures are caught and reported inside the step that
''' raised them, so a failing table does not stop the tables after it.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Folder of the running executable; every database file, including the workgroup file
    ''' System.mdw, is looked up here.
    ''' </summary>
    Dim sPath As String = Application.StartupPath
    ''' <summary>
    ''' Target database v.mdb, which StartProcess overwrites with vtemp.mdb before any rows are
    ''' copied into it.
    ''' </summary>
    Dim cnnStr As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & sPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    ''' <summary>
    ''' vTemp.mdb, read only by AddDemoShotData for the tShotData rows whose fk_tCustomer is 62.
    ''' </summary>
    Dim cnnStrTemp As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPath & "\vTemp.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & sPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    ''' <summary>
    ''' vAdd.mdb, whose lkuitem pairs AddNewItems adds to v.mdb when the item/club pair is not
    ''' already there.
    ''' </summary>
    Dim cnnStrVAdd As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPath & "\vAdd.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & sPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
    ''' <summary>
    ''' vRemove.mdb, whose lkuitem pairs are deleted from v.mdb's lkuItem by ReMove_lkuItems.
    ''' </summary>
    Dim cnnStrVRemove As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPath & "\vRemove.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & sPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

    ''' <summary>
    ''' Holds first a growing column list, then "INSERT INTO table (cols) values (" for
    ''' ExecuteInsertSelectSQL, which also searches it for a table name to pick post-steps. It is
    ''' appended to, so resetSQLvar must run before each table.
    ''' </summary>
    Dim InSertSql As String = ""
    ''' <summary>
    ''' SELECT of the same column list against the backup; its column order fixes the order of the
    ''' insert parameters.
    ''' </summary>
    Dim SelectSql As String = ""

    ''' <summary>
    ''' The command line decides the mode. In AUTO mode the upgrade runs hidden and the form closes
    ''' itself; if v_BakAuto.mdb is absent but vtemp.mdb exists, vtemp.mdb is just copied over v.mdb
    ''' with no data carried across. Any other command line fills the list with backups.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sFound As String = ""
        Try
            Me.Text = Microsoft.VisualBasic.Command() & ": " & sPath
            If Microsoft.VisualBasic.Command = "AUTO" Then
                ' Dir returns an empty string when nothing matches, so Len > 0 is the existence
                ' test used throughout.
                If Len(Dir(sPath & "\v_BakAuto.mdb")) > 0 Then

                    ' Hidden so the unattended run shows no window; only error message boxes can
                    ' appear.
                    Me.Visible = False

                    StartProcess()


                    ' Close runs even when StartProcess reported an error, so AUTO mode makes
                    ' exactly one attempt.
                    Me.Close()
                Else
                    If Len(Dir(sPath & "\vtemp.mdb")) > 0 Then
                        FileCopy(sPath & "\vtemp.mdb", sPath & "\v.mdb")
                        Me.Close()
                    End If
                End If
            Else
                ' Dir with a pattern returns the first match, and each argument-less Dir() returns
                ' the next one until an empty string ends the loop.
                sFound = Dir(sPath & "\v_bak*.mdb")

                While Len(sFound) > 0
                    lfiles.Items.Add(sFound)
                    sFound = Dir()
                End While
            End If

        Catch ex As Exception
            MsgBox("Error in Data Upgrade: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    Private Sub lfiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lfiles.SelectedIndexChanged
        ' OK is enabled on the first selection and never disabled again here; SelectedIndex is -1
        ' when nothing is selected.
        If lfiles.SelectedIndex > -1 Then
            butOk.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Finds the columns of table in the backup that also exist in v.mdb, builds both SQL strings
    ''' from them and runs ExecuteInsertSelectSQL. Expects InSertSql to be empty on entry. Example:
    ''' backup columns A, B, C against v.mdb columns A, C give SelectSql "Select A, C From t" and
    ''' InSertSql "INSERT INTO t (A, C) values (". Columns found only in v.mdb keep their defaults.
    ''' </summary>
    Private Sub BuildInSertSelectSQL(ByVal table As String)
        Try
            Dim iCount As Integer = 0
            Dim cnnStr2 As String
            ' The backup is reached through the list box's selected item, which StartProcess sets.
            Dim sPathToVCopy As String = sPath & "\" & lfiles.SelectedItem
            cnnStr2 = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPathToVCopy & "; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & sPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            Dim i As Integer = 0
            ' Nothing is copied unless both the backup and v.mdb exist.
            If Len(Dir(sPath & "\" & lfiles.SelectedItem)) > 0 And Len(Dir(sPath & "\v.mdb")) > 0 Then
                Dim dbCon As New System.Data.OleDb.OleDbConnection(cnnStr2)
                ' The reader is used only for its schema; FieldCount and GetName work before any
                ' row is read.
                Dim dbCmd As New System.Data.OleDb.OleDbCommand("SELECT * FROM " & table & ";", dbCon)
                dbCmd.Connection.Open()
                Dim dbReader As System.Data.OleDb.OleDbDataReader = dbCmd.ExecuteReader(Data.CommandBehavior.Default)
                iCount = dbReader.FieldCount
                For i = 0 To iCount - 1
                    ' IsColumnInNEWvMDB opens its own v.mdb connection, so a table with n columns
                    ' costs n extra connections here.
                    If IsColumnInNEWvMDB(dbReader.GetName(i), table) Then
                        InSertSql &= dbReader.GetName(i) & ", "
                    End If
                Next
                ' Strips the trailing ", ". When no column matched, Mid gets a length of -2 and
                ' throws, and the empty Catch below skips the table without any message.
                InSertSql = Mid(InSertSql, 1, Len(InSertSql) - 2)
                SelectSql = "Select " & InSertSql & " From " & table
                InSertSql = "INSERT INTO " & table & " (" & InSertSql & ") values ("
                dbReader.Close()

                dbCon.Close()
                ' The backup connection is already closed; ExecuteInsertSelectSQL opens its own.
                ExecuteInsertSelectSQL()
            End If


        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Empties lkuSkill, lkuItem, tCustomer and tShotData in v.mdb, each only when the same table
    ''' in the backup has at least one row. A table the backup leaves empty keeps the rows that came
    ''' from vtemp.mdb. Company is not checked, so backup Company rows are appended to what v.mdb
    ''' already holds. Must run before the copies, or it would delete the copied rows.
    ''' </summary>
    Private Sub chkItemSkill()
        Try
            ' Each DoEvents/Sleep pair processes pending window messages and then blocks the UI
            ' thread for one second.
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            Dim cnnStr2 As String
            Dim hasSkill As Boolean = False
            Dim hasItem As Boolean = False
            Dim hasCustomer As Boolean = False
            Dim hasShotdata As Boolean = False
            Dim sPathToVCopy As String = sPath & "\" & lfiles.SelectedItem
            cnnStr2 = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPathToVCopy & "; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & sPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            Dim dbCon As New System.Data.OleDb.OleDbConnection(cnnStr2)
            Dim dbCmd As New System.Data.OleDb.OleDbCommand("SELECT * FROM lkuSkill", dbCon)
            dbCmd.Connection.Open()
            Dim dbReader As System.Data.OleDb.OleDbDataReader = dbCmd.ExecuteReader(Data.CommandBehavior.Default)
            ' HasRows is enough; no row is read.
            If dbReader.HasRows Then
                hasSkill = True
            End If
            dbReader.Close()
            dbCmd.CommandText = "Select * from lkuItem"
            dbReader = dbCmd.ExecuteReader(Data.CommandBehavior.Default)
            If dbReader.HasRows Then
                hasItem = True
            End If
            dbReader.Close()
            dbCmd.CommandText = "Select * from tCustomer"
            dbReader = dbCmd.ExecuteReader(Data.CommandBehavior.Default)
            If dbReader.HasRows Then
                hasCustomer = True
            End If
            dbReader.Close()
            dbCmd.CommandText = "Select * from tShotData"
            dbReader = dbCmd.ExecuteReader(Data.CommandBehavior.Default)
            If dbReader.HasRows Then
                hasShotdata = True
            End If
            dbReader.Close()
            dbCon.Close()
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            Dim i As Integer = 0
            ' The second phase works on v.mdb, reusing one connection and command for every delete
            ' and opening it on first use.
            Dim dbCon3 As New System.Data.OleDb.OleDbConnection(cnnStr)
            Dim dbCmd3 As New System.Data.OleDb.OleDbCommand("Delete * FROM lkuSkill", dbCon3)
            If hasSkill Then
                dbCmd3.Connection.Open()
                i = dbCmd3.ExecuteNonQuery
            End If
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            If hasItem Then
                dbCmd3.CommandText = "Delete * FROM lkuItem"
                ' Once opened the connection stays open, so this opens it only when the lkuSkill
                ' delete was skipped.
                If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
                i = dbCmd3.ExecuteNonQuery
            End If
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            If hasCustomer Then
                dbCmd3.CommandText = "Delete * FROM tCustomer"
                If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
                i = dbCmd3.ExecuteNonQuery
            End If
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            If hasShotdata Then
                dbCmd3.CommandText = "Delete * FROM tShotData"
                If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
                i = dbCmd3.ExecuteNonQuery
            End If
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
            dbCon3.Close()
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)
        Catch ex As Exception
            ' On an error the remaining deletes are skipped, and StartProcess still goes on to
            ' copy rows.
            MsgBox("chkItemSkill Error: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Reports whether v.mdb's table has a column named col, comparing with VB's = against the
    ''' names the reader returns. On any error the message is shown and the function returns False,
    ''' its default value, so that column is left out of the copy.
    ''' </summary>
    Private Function IsColumnInNEWvMDB(ByVal col As String, ByVal table As String) As Boolean
        Try
            Dim dbCon As New System.Data.OleDb.OleDbConnection(cnnStr)
            Dim dbCmd As New System.Data.OleDb.OleDbCommand("SELECT * FROM " & table & ";", dbCon)
            Dim iCount As Integer = 0
            Dim i As Integer = 0
            Dim isFound As Boolean = False
            dbCmd.Connection.Open()
            Dim dbReader As System.Data.OleDb.OleDbDataReader = dbCmd.ExecuteReader(Data.CommandBehavior.Default)
            iCount = dbReader.FieldCount
            For i = 0 To iCount - 1
                If col = dbReader.GetName(i) Then
                    isFound = True
                    Exit For
                End If
            Next
            dbCmd.Connection.Close()
            If Not dbReader.IsClosed Then dbReader.Close()
            If Not dbCon.State = ConnectionState.Closed Then dbCon.Close()
            Return isFound
        Catch ex As Exception
            MsgBox("IsColumnInNEWvMDB Error: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Must run before each BuildInSertSelectSQL call, because that method appends to InSertSql.
    ''' </summary>
    Private Sub resetSQLvar()
        InSertSql = ""
        SelectSql = ""
    End Sub

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        ' Outside AUTO mode the form is disabled first, and StartProcess re-enables it before
        ' closing.
        If Microsoft.VisualBasic.Command <> "AUTO" Then
            Me.Enabled = False
        End If
        StartProcess()


    End Sub
    ''' <summary>
    ''' Drives the AUTO upgrade in a fixed order: archive the backup and reset v.mdb from vtemp.mdb.
    ''' It then clears the tables chkItemSkill picks, copies tShotData, tCustomer, Company, lkuSkill
    ''' and lkuItem, and finally rewrites lkuItem's row order. Outside AUTO mode it only closes the
    ''' form, so a backup chosen from the list is not processed.
    ''' </summary>
    Private Sub StartProcess()

        Try
            If Microsoft.VisualBasic.Command <> "AUTO" Then
                ' Mono ignores Close on a disabled form, and butOk_Click disabled it.
                Me.Enabled = True
                Me.Close()
                Exit Sub
            End If
            Dim newName As String
            ' Builds the archive name as "v_bak" plus month-day-year-hour-minute-second with a
            ' 12-hour hour, so it matches the v_bak*.mdb pattern the manual list uses.
            newName = "v_bak" & Format(Now, "MM-dd-yyyy-hhmmss") & ".mdb"
            If Len(Dir(sPath & "\v_BakAuto.mdb")) > 0 Then
                ' Copy then Kill acts as a rename, so v_BakAuto.mdb is gone before any rows are
                ' read; after a later failure the data exists only in the timestamped file.
                FileCopy(sPath & "\v_BakAuto.mdb", sPath & "\" & newName)
                Kill(sPath & "\v_BakAuto.mdb")
                ' Without vtemp.mdb the backup is archived and nothing else happens.
                If Len(Dir(sPath & "\vtemp.mdb")) > 0 Then
                    FileCopy(sPath & "\vtemp.mdb", sPath & "\v.mdb")
                    ' In AUTO mode the list was never filled at load, so the new name is item 0,
                    ' and selecting it points every later step at the archived backup.
                    lfiles.Items.Add(newName)
                    lfiles.SelectedIndex = 0
                    ' The deletes run first so the copied rows are not removed by them.
                    chkItemSkill()
                    resetSQLvar()
                    BuildInSertSelectSQL("tShotData")
                    resetSQLvar()
                    BuildInSertSelectSQL("tCustomer")
                    resetSQLvar()
                    BuildInSertSelectSQL("Company")
                    resetSQLvar()
                    BuildInSertSelectSQL("lkuSkill")
                    resetSQLvar()
                    BuildInSertSelectSQL("lkuItem")
                    ' lkuItem is copied last because BuildNewlkuItemTable reorders its final
                    ' contents; that method has no handler, so its errors land in the Catch below.
                    BuildNewlkuItemTable()
                End If
            End If
        Catch ex As Exception
            MsgBox("Start Process Error: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites v.mdb's lkuItem in the order of its fourth then third column (ORDER BY by ordinal
    ''' position). It copies all rows into lkuTemp sorted, empties lkuItem, reinserts item, club and
    ''' ItemSeqNbr, and drops lkuTemp. Other lkuItem columns are not carried back. SELECT INTO
    ''' creates lkuTemp, so that table must not exist when this starts.
    ''' </summary>
    Private Sub BuildNewlkuItemTable()
        Dim dbcon3 As New System.Data.OleDb.OleDbConnection(cnnStr)
        Dim dbCmd3 As New System.Data.OleDb.OleDbCommand("select * INTO lkuTemp from lkuItem order by 4,3", dbcon3)
        If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
        Dim i As Integer = dbCmd3.ExecuteNonQuery

        dbCmd3.CommandText = "delete * from lkuItem"
        If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
        i = dbCmd3.ExecuteNonQuery

        dbCmd3.CommandText = "Insert INTO lkuItem (item, club, ItemSeqNbr) Select item, club, ItemSeqNbr from lkuTemp"
        If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
        i = dbCmd3.ExecuteNonQuery

        dbCmd3.CommandText = "Drop TABLE lkutemp"
        If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
        i = dbCmd3.ExecuteNonQuery
        dbcon3.Close()
        dbcon3 = Nothing
    End Sub
    ''' <summary>
    ''' Copies the rows chosen by SelectSql from the backup into v.mdb, one INSERT per row. It then
    ''' runs table-specific steps, picked by searching InSertSql for a table name. Rows are read
    ''' over one connection while inserts go over a second, so both databases are open together.
    ''' </summary>
    Private Sub ExecuteInsertSelectSQL()
        Dim cnnStr2 As String
        Dim dbCon As System.Data.OleDb.OleDbConnection
        Dim dbCmd1 As System.Data.OleDb.OleDbCommand
        Dim dbCon2 As System.Data.OleDb.OleDbConnection
        Dim dbCmd2 As System.Data.OleDb.OleDbCommand
        Dim dbReader As System.Data.OleDb.OleDbDataReader
        Dim i As Int32 = 0
        Dim iCount As Integer = 0
        Dim j As Integer = 0
        Dim sToBuild As String = ""
        Try
            Dim sPathToVCopy As String = sPath & "\" & lfiles.SelectedItem
            cnnStr2 = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & sPathToVCopy & "; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & sPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)

            dbCon = New System.Data.OleDb.OleDbConnection(cnnStr2)
            dbCmd1 = New System.Data.OleDb.OleDbCommand(SelectSql, dbCon)

            dbCon2 = New System.Data.OleDb.OleDbConnection(cnnStr)
            ' Created without a connection so the cleanup below can tell no row was read:
            ' dbCmd2.Connection is then Nothing.
            dbCmd2 = New System.Data.OleDb.OleDbCommand

            dbCmd1.Connection.Open()
            dbReader = dbCmd1.ExecuteReader(Data.CommandBehavior.Default)
            iCount = dbReader.FieldCount

            While dbReader.Read
                ' A fresh command per row keeps the previous row's parameters out of this one.
                dbCmd2 = New System.Data.OleDb.OleDbCommand("", dbCon2)
                For j = 0 To iCount - 1
                    ' Parameters are positional and follow SelectSql's column order. A null Int32
                    ' becomes 0 and a null text ""; a null of any other type (a date, a double)
                    ' stays null.
                    If dbReader.GetFieldType(j).ToString = "System.Int32" Then
                        dbCmd2.Parameters.AddWithValue("?", IIf(IsDBNull(dbReader(j)), 0, dbReader(j)))
                    Else
                        dbCmd2.Parameters.AddWithValue("?", IIf(IsDBNull(dbReader(j)) And dbReader.GetFieldType(j) Is GetType(String), "", dbReader(j)))
                    End If
                    sToBuild &= "?, "

                Next
                ' Example: two columns give "INSERT INTO t (A, C) values (?, ?);". sToBuild is
                ' cleared after each row so placeholders do not pile up.
                sToBuild = InSertSql & Mid(sToBuild, 1, Len(sToBuild) - 2) & ");"
                dbCmd2.CommandText = sToBuild
                If dbCmd2.Connection.State = ConnectionState.Closed Then
                    dbCmd2.Connection.Open()
                End If
                ' Each row commits on its own, so when a row fails the rows inserted before it
                ' stay in v.mdb.
                i = dbCmd2.ExecuteNonQuery()
                sToBuild = ""
            End While
            If IsNothing(dbCmd2) = False Then
                If IsNothing(dbCmd2.Connection) = False Then
                    If dbCmd2.Connection.State = ConnectionState.Open Then
                        dbCmd2.Connection.Close()
                    End If
                End If
                dbCmd2.Dispose()
                dbCmd2 = Nothing
            End If
            dbReader.Close()
            dbReader = Nothing
            If dbCmd1.Connection.State = ConnectionState.Open Then dbCmd1.Connection.Close()
            dbCmd1.Dispose()
            dbCmd1 = Nothing
            dbCon.Close()
            dbCon.Dispose()
            dbCon = Nothing
            dbCon2.Close()
            dbCon2.Dispose()
            dbCon2 = Nothing
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)

            ' InStr on the INSERT text, such as "INSERT INTO tShotData (...", selects the
            ' tShotData steps.
            If InStr(InSertSql, "tShotData") > 0 Then 'shotdata
                dbCon2 = New System.Data.OleDb.OleDbConnection(cnnStr)
                ' Null Total_OffLine values in the copied rows are set to '0'.
                sToBuild = "UPDATE tShotData SET tShotData.Total_OffLine = '0' WHERE (((tShotData.Total_OffLine) Is Null));"
                dbCmd2 = New System.Data.OleDb.OleDbCommand(sToBuild, dbCon2)
                If dbCmd2.Connection.State = ConnectionState.Closed Then
                    dbCmd2.Connection.Open()
                End If
                i = dbCmd2.ExecuteNonQuery()
                sToBuild = ""

                ' Rows with fk_tCustomer 62 are deleted here, and AddDemoShotData then inserts
                ' that key's rows from vTemp.mdb. For that key v.mdb ends up with the vTemp.mdb
                ' rows rather than the backup's.
                dbCmd2.CommandText = "Delete * FROM tShotData where fk_tCustomer = 62"
                If dbCmd2.Connection.State = ConnectionState.Closed Then
                    dbCmd2.Connection.Open()
                End If
                i = dbCmd2.ExecuteNonQuery
                If dbCmd2.Connection.State = ConnectionState.Open Then
                    dbCmd2.Connection.Close()
                End If
                dbCmd2.Connection.Dispose()
                dbCmd2 = Nothing
                dbCon2.Close()
                dbCon2.Dispose()
                dbCon2 = Nothing
                AddDemoShotData()
            End If
            ' The lkuItem steps run in order: renumber ItemSeqNbr, add pairs from vAdd.mdb, then
            ' delete pairs listed in vRemove.mdb.
            If InStr(InSertSql, "lkuItem") > 0 Then 'lkuItems
                AddItemSeqNbrs()
                dbCon2 = New System.Data.OleDb.OleDbConnection(cnnStr)
                ' AddNewItems opens dbCon2 on demand and leaves it open; it is closed here.
                AddNewItems(dbCon2)
                dbCon2.Close()
                dbCon2.Dispose()
                dbCon2 = Nothing
                Dim dbCon3 As New System.Data.OleDb.OleDbConnection(cnnStrVRemove)
                ' Jet's IIf/IsNull turns a null club into the text "IsNull", the marker
                ' ReMove_lkuItems treats as null; other clubs come back as text through Format.
                Dim dbCmd3 As New System.Data.OleDb.OleDbCommand("SELECT item, IIf(IsNull([club]),""IsNull"",Format([club],"""")) from lkuitem;", dbCon3)
                If dbCmd3.Connection.State = ConnectionState.Closed Then
                    dbCmd3.Connection.Open()
                End If
                Dim dbReader3 As System.Data.OleDb.OleDbDataReader = dbCmd3.ExecuteReader(Data.CommandBehavior.Default)
                Dim sItem As String
                Dim sClub As String
                ' One v.mdb connection is shared by all ReMove_lkuItems calls, which open it on
                ' the first call.
                dbCon2 = New System.Data.OleDb.OleDbConnection(cnnStr)
                While dbReader3.Read
                    sItem = dbReader3(0)
                    sClub = dbReader3(1)
                    ReMove_lkuItems(sItem, sClub, dbCon2)
                End While
                dbReader3.Close()
                dbReader3 = Nothing
                If dbCmd3.Connection.State = ConnectionState.Open Then
                    dbCmd3.Connection.Close()
                End If
                dbCmd3.Connection.Dispose()
                dbCmd3 = Nothing
                dbCon3.Close()
                dbCon3.Dispose()
                dbCon3 = Nothing
                dbCon2.Close()
                dbCon2.Dispose()
                dbCon2 = Nothing
            End If

        Catch ex As Exception
            ' A failed row leaves the backup and v.mdb open; they are closed before the message.
            If Not IsNothing(dbReader) Then dbReader.Close()
            If Not IsNothing(dbCon) Then dbCon.Close()
            If Not IsNothing(dbCon2) Then dbCon2.Close()
            MsgBox("ExecuteInsertSelectSQL Error: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)

        End Try
    End Sub
    ''' <summary>
    ''' Copies the tShotData rows with fk_tCustomer 62 from vTemp.mdb into v.mdb. It lists 35
    ''' columns and fills them through 35 positional placeholders in the same order. A new column
    ''' means changing the SELECT list, the INSERT list and the placeholders together.
    ''' </summary>
    Private Sub AddDemoShotData()
        Try
            Dim sSelectDemoShotDatSelect As String = "SELECT fk_tCustomer, SessionName, Driver, Shot_Nbr, Ball_Speed, Launch, Back_Spin, Total_Spin, Side_Spin, Side_Angle, Club_Speed, Down_Range, Off_Line, FlightTime, MaxHeight, Date_Created, Units, LaunchEfficiency, VideoFile, LessonType, BallFile, SessionType, Plot, Activity, Item, Total_Distance, ClubPath, ClubAttack, AnnotationVideoFile, AnnotationFlagFile, ClubFace, Total_OffLine, EffectiveLaunch, Roll, DescendingAngle FROM tShotData WHERE (fk_tCustomer=62);"
            Dim dbCon = New System.Data.OleDb.OleDbConnection(cnnStrTemp)
            Dim dbCmd = New System.Data.OleDb.OleDbCommand(sSelectDemoShotDatSelect, dbCon)
            Dim dbCmd2 As New System.Data.OleDb.OleDbCommand
            Dim dbCon2 = New System.Data.OleDb.OleDbConnection(cnnStr)
            Dim iCount As Integer = 0


            dbCmd2.Connection = dbCon2
            dbCmd2.Connection.Open()
            dbCmd.Connection.Open()
            Dim dbReader As System.Data.OleDb.OleDbDataReader = dbCmd.ExecuteReader(Data.CommandBehavior.Default)
            While dbReader.Read
                dbCmd2.CommandText = "INSERT INTO tShotData (fk_tCustomer, SessionName, Driver, Shot_Nbr, Ball_Speed, Launch, Back_Spin, Total_Spin, Side_Spin, Side_Angle, Club_Speed, Down_Range, Off_Line, FlightTime, MaxHeight, Date_Created, Units, LaunchEfficiency, VideoFile, LessonType, BallFile, SessionType, Plot, Activity, Item, Total_Distance, ClubPath, ClubAttack, AnnotationVideoFile, AnnotationFlagFile, ClubFace, Total_OffLine, EffectiveLaunch, Roll, DescendingAngle) VALUES (" & _
                    "?, ?, ?, ?, ?, " & _
                    "?, ?, ?, ?, ?, " & _
                    "?, ?, ?, ?, ?, " & _
                    "?, ?, ?, ?, ?, " & _
                    "?, ?, ?, ?, ?, " & _
                    "?, ?, ?, ?, ?, " & _
                    "?, ?, ?, ?, ?)"
                ' The command is reused across rows, so the previous row's parameters are cleared
                ' first.
                dbCmd2.Parameters.Clear()
                For iField As Integer = 0 To dbReader.FieldCount - 1
                    ' A null text becomes ""; a null of any other type stays null.
                    dbCmd2.Parameters.AddWithValue("?", IIf(IsDBNull(dbReader(iField)) And dbReader.GetFieldType(iField) Is GetType(String), "", dbReader(iField)))
                Next
                If dbCmd2.Connection.State = ConnectionState.Closed Then dbCmd2.Connection.Open()
                iCount = dbCmd2.ExecuteNonQuery
            End While
            dbCmd.Connection.Close()
            dbCmd.Connection.Dispose()
            dbCmd = Nothing
            dbCon.Close()
            dbCon.Dispose()
            dbCon = Nothing

            dbCmd2.Connection.Close()
            dbCmd2.Connection.Dispose()
            dbCmd2 = Nothing
            dbCon2.Close()
            dbCon2.Dispose()
            dbCon2 = Nothing
        Catch ex As Exception
            MsgBox("AddDemoShotData Error: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Inserts each item/club pair from vAdd.mdb's lkuitem into v.mdb through cnn2, unless
    ''' ItemAlreadyThere finds it. The ItemSeqNbr written is the one ItemAlreadyThere returns: an
    ''' existing item's number, so a new club joins its item's group, or 1000000 for an unknown
    ''' item. There is no handler, so errors reach ExecuteInsertSelectSQL's Catch.
    ''' </summary>
    Private Sub AddNewItems(ByVal cnn2 As System.Data.OleDb.OleDbConnection)
        Dim cnn As System.Data.OleDb.OleDbConnection
        cnn = New System.Data.OleDb.OleDbConnection(cnnStrVAdd)
        Dim dbCmd1 As System.Data.OleDb.OleDbCommand
        dbCmd1 = New System.Data.OleDb.OleDbCommand("SELECT item, club from lkuitem;", cnn)
        If dbCmd1.Connection.State = ConnectionState.Closed Then
            dbCmd1.Connection.Open()
        End If
        Dim dbReader As System.Data.OleDb.OleDbDataReader = dbCmd1.ExecuteReader(Data.CommandBehavior.Default)
        Dim dbCmd2 As New System.Data.OleDb.OleDbCommand
        Dim item As String
        Dim club As String
        Dim ItemSeqNbr As Integer
        Dim i As Integer
        While dbReader.Read
            item = dbReader(0)
            club = dbReader(1)
            ' ItemSeqNbr is passed ByRef and set before the pair check, so it is already filled
            ' when the pair turns out to be new.
            If ItemAlreadyThere(item, club, ItemSeqNbr, cnn2) = False Then
                dbCmd2 = New System.Data.OleDb.OleDbCommand("INSERT INTO lkuItem (Item, club, ItemSeqNbr) Values(?, ?, ?);", cnn2)
                dbCmd2.Parameters.AddWithValue("?", item)
                dbCmd2.Parameters.AddWithValue("?", club)
                dbCmd2.Parameters.AddWithValue("?", ItemSeqNbr)
                If dbCmd2.Connection.State = ConnectionState.Closed Then
                    dbCmd2.Connection.Open()
                End If
                i = dbCmd2.ExecuteNonQuery
            End If
        End While
        dbReader.Close()
        cnn.Close()

    End Sub
    ''' <summary>
    ''' Renumbers lkuItem's ItemSeqNbr by item in steps of 1000. Rows move to lkuTemp2 sorted by
    ''' item, an updatable ADODB recordset assigns the numbers, and AddNewItemSeqBackFromTemp moves
    ''' them back. Example: items A, A, B, C get 1000, 1000, 2000, 3000. Equal items share a number
    ''' only when they are adjacent in the recordset.
    ''' </summary>
    Private Sub AddItemSeqNbrs()
        Try
            Dim cnn As ADODB.Connection = New ADODB.Connection
            Dim item As String
            ' Sentinel so the first row starts a new group, unless its item is literally "-1".
            Dim itemLast As String = "-1"
            Dim ItemSeqNbr As Integer = 0
            Dim rst As New ADODB.Recordset

            makeTemplkuItem()

            cnn.ConnectionString = cnnStr
            cnn.Open()

            ' A dynamic cursor with optimistic locking allows writing Fields(2) and calling Update
            ' row by row.
            rst.CursorType = CursorTypeEnum.adOpenDynamic
            rst.LockType = LockTypeEnum.adLockOptimistic

            rst.Open("SELECT item, club, ItemSeqNbr from lkuTemp2;", cnn)
            ' On an empty lkuTemp2, MoveFirst raises an error, which the Catch reports.
            rst.MoveFirst()

            While Not rst.EOF
                item = rst.Fields(0).Value
                If item <> itemLast Then
                    ItemSeqNbr = ItemSeqNbr + 1000
                End If
                rst.Fields(2).Value = ItemSeqNbr
                rst.Update()
                itemLast = item
                rst.MoveNext()
            End While


            rst.Close()
            cnn.Close()

            ItemSeqNbr = 0
            rst = Nothing
            cnn = Nothing


        Catch ex As Exception
            MsgBox("Add Seq Numbers " & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
        ' Outside the Try, so the rows in lkuTemp2 return to lkuItem even when numbering failed.
        AddNewItemSeqBackFromTemp()
    End Sub
    ''' <summary>
    ''' Copies lkuItem into a new table lkuTemp2 sorted by its first column, then empties lkuItem.
    ''' SELECT INTO creates lkuTemp2, so it must not already exist; AddNewItemSeqBackFromTemp drops
    ''' it afterwards.
    ''' </summary>
    Private Sub makeTemplkuItem()
        Dim dbcon3 As New System.Data.OleDb.OleDbConnection(cnnStr)
        Dim dbCmd3 As New System.Data.OleDb.OleDbCommand("select * INTO lkuTemp2 from lkuItem order by 1", dbcon3)
        If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
        Dim i As Integer = dbCmd3.ExecuteNonQuery

        dbCmd3.CommandText = "delete * from lkuItem"
        If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
        i = dbCmd3.ExecuteNonQuery

        dbcon3.Close()
    End Sub
    ''' <summary>
    ''' Moves the renumbered rows back into lkuItem in ItemSeqNbr order, copying only item, club and
    ''' ItemSeqNbr, then drops lkuTemp2.
    ''' </summary>
    Private Sub AddNewItemSeqBackFromTemp()
        Dim dbcon3 As New System.Data.OleDb.OleDbConnection(cnnStr)
        Dim dbCmd3 As New System.Data.OleDb.OleDbCommand("Insert INTO lkuItem (item, club, ItemSeqNbr) Select item, club, ItemSeqNbr from lkuTemp2 order by ItemSeqNbr", dbcon3)
        If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
        Dim i As Integer = dbCmd3.ExecuteNonQuery

        dbCmd3.CommandText = "Drop TABLE lkutemp2"
        If dbCmd3.Connection.State = ConnectionState.Closed Then dbCmd3.Connection.Open()
        i = dbCmd3.ExecuteNonQuery

        dbcon3.Close()
    End Sub


    ''' <summary>
    ''' Deletes an item/club pair from lkuItem over cnn, where "IsNull" in either argument stands
    ''' for null. For a null side it also deletes rows holding '' there. Example: item "X" with club
    ''' "IsNull" runs item = ? and IsNull(club), then item = ? and club = '', both with parameter X.
    ''' Returns False in every case, since its result is never assigned.
    ''' </summary>
    Public Function ReMove_lkuItems(ByVal item As String, ByVal club As String, ByVal cnn As System.Data.OleDb.OleDbConnection) As Boolean
        Dim dbCmd As System.Data.OleDb.OleDbCommand
        Dim i As Integer
        Try
            dbCmd = New System.Data.OleDb.OleDbCommand("SELECT item, club FROM lkuItem where item = ? and club = ?", cnn)
            dbCmd.CommandText = "Delete * FROM lkuItem where " & IIf(item = "IsNull", "IsNull(item)", "item = ?") & " and " & IIf(club = "IsNull", "IsNull(club)", " club = ?")
            ' Parameters are added only for sides that use ?, item before club to match
            ' placeholder order. They stay on the command for the follow-up deletes, whose ? count
            ' is the same.
            If item <> "IsNull" Then dbCmd.Parameters.AddWithValue("?", item)
            If club <> "IsNull" Then dbCmd.Parameters.AddWithValue("?", club)
            dbCmd.Connection = cnn
            If dbCmd.Connection.State = ConnectionState.Closed Then dbCmd.Connection.Open()
            i = dbCmd.ExecuteNonQuery
            If item = "IsNull" Then
                dbCmd.CommandText = "Delete * FROM lkuItem where " & IIf(item = "IsNull", "item = ''", "item = ?") & " and " & IIf(club = "IsNull", "IsNull(club)", " club = ?")
                i = dbCmd.ExecuteNonQuery
            End If
            If club = "IsNull" Then
                dbCmd.CommandText = "Delete * FROM lkuItem where " & IIf(item = "IsNull", "IsNull(item)", "item = ?") & " and " & IIf(club = "IsNull", " club = ''", " club = ?")
                i = dbCmd.ExecuteNonQuery
            End If

        Catch ex As Exception
            MsgBox("RecAlreadyPresent Error: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Returns whether lkuItem already holds the exact item/club pair. It sets ItemSeqNbr to the
    ''' first number found for the item alone, or 1000000 when the item is absent or that number is
    ''' below 1. ExecuteScalar gives Nothing for no row, which converts to 0. The pair counts as
    ''' present only when its ItemSeqNbr is above 0; on an error, False is returned.
    ''' </summary>
    Public Function ItemAlreadyThere(ByVal item As String, ByVal club As String, ByRef ItemSeqNbr As Integer, ByVal cnn As System.Data.OleDb.OleDbConnection) As Boolean
        Dim dbCmd As System.Data.OleDb.OleDbCommand
        Dim i As Integer
        Try
            dbCmd = New System.Data.OleDb.OleDbCommand("SELECT ItemSeqNbr FROM lkuItem where item = ?", cnn)
            dbCmd.Parameters.AddWithValue("?", item)
            dbCmd.Connection = cnn
            If dbCmd.Connection.State = ConnectionState.Closed Then dbCmd.Connection.Open()
            i = dbCmd.ExecuteScalar
            If i < 1 Then
                i = 1000000
            End If
            ItemSeqNbr = i

            dbCmd.CommandText = "Select ItemSeqNbr from lkuItem where item = ? AND club = ?"
            ' The item parameter from the first query stays and club is added after it, matching
            ' item = ? AND club = ?.
            dbCmd.Parameters.AddWithValue("?", club)
            If dbCmd.Connection.State = ConnectionState.Closed Then dbCmd.Connection.Open()
            i = dbCmd.ExecuteScalar
            If i > 0 Then
                ItemAlreadyThere = True
            Else
                ItemAlreadyThere = False
            End If
        Catch ex As Exception
            MsgBox("RecAlreadyPresent Error: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Function

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
