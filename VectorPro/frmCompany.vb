''' <summary>
''' Edits the single company record kept in the Company table of the v.mdb Jet database in the
''' application folder. On load, the form reads the first Company row into its fields, and the
''' NewCompany flag records whether such a row existed. OK then either inserts a new row or updates
''' the existing one, and closes the form. A logo image chosen through Search is copied into the
''' images folder, and that copied path is what gets saved. CompanyLogoPath holds the path loaded at
''' startup, so an unchanged logo is not copied again.
''' </summary>
Public Class frmCompany
    Dim fMain As Form1
    Dim id As Integer = -1
    Dim NewCompany As Boolean = True
    Dim CompanyLogoPath As String = ""

    ''' <summary>
    ''' Stores the main form reference and moves keyboard focus to the name box.
    ''' </summary>
    Public Sub SetRef(ByRef fm As Form1)
        fMain = fm
        Me.Focus()
        txtName.Focus()
    End Sub

    Private Sub butOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOk.Click
        ' Any error jumps to the handler below, which shows the message and leaves the form open
        ' for another try.
        On Error GoTo fail
        Dim conx As OleDb.OleDbConnection
        Dim cmdx As OleDb.OleDbCommand
        Dim Practicepath As String = ""
        Dim Logopath As String = ""
        conx = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        ' An unchanged path is saved as-is. A new path pointing to an existing file is copied,
        ' e.g. C:\pics\logo.jpg becomes StartupPath\images\logo.jpg. A blank path, or a path to a
        ' missing file, leaves Logopath empty.
        If CompanyLogoPath = Trim(txtLogoPath.Text) Then
            Logopath = Trim(txtLogoPath.Text)
        Else
            If txtLogoPath.TextLength > 0 Then
                If Len(Dir(txtLogoPath.Text)) > 0 Then
                    FileCopy(txtLogoPath.Text, Application.StartupPath & "\images\" & System.IO.Path.GetFileName(txtLogoPath.Text))
                    Logopath = Application.StartupPath & "\images\" & System.IO.Path.GetFileName(txtLogoPath.Text)
                End If
            End If
        End If

        ' NewCompany comes from Load: true when the table had no rows, so this branch inserts the
        ' first row.
        If NewCompany Then
            Dim sql As String

            sql = "INSERT INTO Company (CompanyName, Address, City, State, Zip, Phone, Email, Contact, Fax, PracticePath, LogoPath) values ('" & chkStr(Trim(txtName.Text)) & "', '" & chkStr(Trim(txtAddr.Text)) & "','" & chkStr(Trim(txtCity.Text)) & "','" & chkStr(Trim(cmbState.Text)) & "','" & chkStr(Trim(txtZip.Text)) & "','" & chkStr(Trim(txtPhone.Text)) & "','" & chkStr(Trim(txtEmail.Text)) & "','" & chkStr(Trim(txtContact.Text)) & "','" & chkStr(Trim(txtFax.Text)) & "','" & chkStr(Practicepath) & "','" & chkStr(Logopath) & "')"
            cmdx = New OleDb.OleDbCommand(sql, conx)
            cmdx.Connection.Open()
            Dim i As Integer = cmdx.ExecuteNonQuery()
            conx.Close()
        Else

            Dim sql As String

            ' With no WHERE clause, this statement writes every row in Company. Load only ever
            ' shows the first of them.
            sql = "UPDATE Company SET CompanyName = '" & chkStr(Trim(txtName.Text)) & "', Address = '" & chkStr(Trim(txtAddr.Text)) & "', City = '" & chkStr(Trim(txtCity.Text)) & "', State = '" & chkStr(Trim(cmbState.Text)) & "', Zip = '" & chkStr(Trim(txtZip.Text)) & "', Phone = '" & chkStr(Trim(txtPhone.Text)) & "', email = '" & chkStr(Trim(txtEmail.Text)) & "', Contact = '" & chkStr(Trim(txtContact.Text)) & "', Fax = '" & chkStr(Trim(txtFax.Text)) & "', LogoPath = '" & chkStr(Logopath) & "', PracticePath = '" & chkStr(Practicepath) & "';"
            cmdx = New OleDb.OleDbCommand(sql, conx)
            cmdx.Connection.Open()
            Dim i As Integer = cmdx.ExecuteNonQuery()
            conx.Close()
        End If
        Me.Close()
        Exit Sub
fail:
        MsgBox("Error Updating Company Information." & vbNewLine & vbNewLine & Err.Description, , "Error")
        conx.Close()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so text like O'Neil stays inside the SQL string literal as
    ''' O''Neil.
    ''' </summary>
    Private Function chkStr(ByVal txt As String) As String

        chkStr = txt.Replace("'", "''")
    End Function

    Private Sub frmCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CurrentDB As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand


        CurrentDB = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

        Dim strSQL As String = "Select * from Company;"
        cmd = New OleDb.OleDbCommand(strSQL, CurrentDB)
        cmd.Connection.Open()

        ' SingleRow fetches at most one record. HasRows then decides insert versus update for the
        ' next OK.
        Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
        NewCompany = Not (reader.HasRows)

        ' Runs at most once because of SingleRow.
        While reader.Read()
            txtName.Text = CStr(reader("CompanyName"))
            txtAddr.Text = CStr(reader("Address"))
            txtCity.Text = CStr(reader("city"))
            cmbState.Text = CStr(reader("State"))
            txtZip.Text = CStr(reader("zip"))
            txtPhone.Text = CStr(reader("phone"))
            txtFax.Text = CStr(reader("fax"))
            txtEmail.Text = CStr(reader("email"))
            txtContact.Text = CStr(reader("Contact"))
            txtLogoPath.Text = CStr(reader("LogoPath"))
            ' Only a non-blank loaded path is remembered. Otherwise CompanyLogoPath stays blank,
            ' so any newly entered path counts as a change.
            If Len(Trim(txtLogoPath.Text)) > 0 Then CompanyLogoPath = Trim(txtLogoPath.Text)
        End While

        reader.Close()
        CurrentDB.Close()
        Application.DoEvents()

        txtName.Focus()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Private Sub butSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSearch.Click
        Dim openFile As New OpenFileDialog
        openFile.Filter = "Image Types|*.bmp;*.jpeg;*.jpg"

        ' Cancelling the dialog clears the path. If a logo had been loaded, the next OK then saves
        ' an empty LogoPath.
        If (openFile.ShowDialog() = DialogResult.OK) Then
            txtLogoPath.Text = openFile.FileName
        Else
            txtLogoPath.Text = ""
        End If
    End Sub
End Class
