' A dialog that edits a database connection string held in the connectionString field: the caller
' assigns the current string, the Load handler splits it on semicolons into text boxes, and
' BuildConnectionString joins the boxes back into a string. Which fields and output format apply
' depends on gTargetApplication: the appNeodata path offers SQL Server or Access, and any other
' value uses the gbNNM fields. Save stores the rebuilt string and returns OK, so the caller should
' read connectionString only after an OK result. Test Connection builds a string from the current
' fields without storing it.
Imports Garvefen
Imports Garvefen.HL7

Public Class frmBuildConnectionString

    Friend connectionString As String

    ''' <summary>
    ''' connectionString must be assigned, even if only to an empty string, before the form loads,
    ''' because Split is called on it without a null check.
    ''' </summary>
    Private Sub frmBuildConnectionString_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.gbNNM.Visible = False
        Me.gbAccess.Visible = False
        Me.gbSQL.Visible = False
        Me.gbNDConnection.Visible = False

        If gTargetApplication = GarvefenAppsEnum.appNeodata Then
            Me.gbNDConnection.Visible = True
            ' Checking a radio button raises rblSQL_CheckedChanged, which places and shows the
            ' matching group box.
            Me.rblSQL.Checked = True
            If currentHospital Is Nothing = False Then

                Dim sArray() As String = connectionString.Split(";"c)
                ' Split returns at least one element even for an empty string, so this block runs
                ' for any assigned string.
                If sArray.Count > 0 Then

                    ' Any string containing Server= is read as SQL Server. Anything else,
                    ' including an empty string, selects Access.
                    If connectionString.Contains("Server=") Then
                        Me.rblSQL.Checked = True
                    Else
                        Me.rblAccess.Checked = True
                    End If

                    For Each s As String In sArray
                        If s.StartsWith("Server=") Then
                            ' A saved value such as "Server=tcp:myhost" loads as "tcp:myhost";
                            ' BuildConnectionString then sees the prefix and does not add a second
                            ' one.
                            Me.txtInstanceName.Text = s.Replace("Server=", "")
                        End If
                        If s.StartsWith("Data Source=") Then
                            Me.txtAccessFilePath.Text = s.Replace("Data Source=", "")
                        End If

                        ' When the hospital IsNNM, only Server or Data Source is loaded and the other fields
                        ' stay blank.
                        If s.StartsWith("Database=") And currentHospital.IsNNM = False Then
                            Me.txtDatabaseName.Text = s.Replace("Database=", "")
                        End If

                        If s.StartsWith("User ID=") And currentHospital.IsNNM = False Then
                            Me.txtUserID.Text = s.Replace("User ID=", "")
                            ' The SQL user and password are copied into the Access boxes too, so
                            ' switching the radio button keeps the typed credentials.
                            Me.txtAccessLogin.Text = Me.txtUserID.Text
                        End If

                        If s.StartsWith("Password=") And currentHospital.IsNNM = False Then
                            Me.txtPassword.Text = s.Replace("Password=", "")
                            Me.txtAccessPassword.Text = Me.txtPassword.Text
                        End If
                    Next
                End If

                ' For an empty string the Contains test above has just chosen Access; this
                ' switches back to SQL so a new connection starts on the SQL fields.
                If String.IsNullOrEmpty(connectionString) Then
                    Me.rblSQL.Checked = True
                    Exit Sub
                End If

            End If
        Else

            ' The NNM box takes the same slot at 120, 12 that the SQL and Access boxes use.
            With Me.gbNNM
                .Visible = True
                .Top = 120
                .Left = 12
            End With

            Dim sArray() As String = connectionString.Split(";"c)
            If sArray.Count > 0 Then

                For Each s As String In sArray
                    If s.StartsWith("Data Source=") Then
                        Me.txtNNMServer.Text = s.Replace("Data Source=", "")
                    End If

                    If s.StartsWith("Initial Catalog=") Then
                        Me.txtNNMDBName.Text = s.Replace("Initial Catalog=", "")
                    End If

                    If s.StartsWith("User ID=") Then
                        Me.txtNNMUserID.Text = s.Replace("User ID=", "")
                    End If

                    If s.StartsWith("Password=") Then
                        Me.txtNNMPassword.Text = s.Replace("Password=", "")
                    End If

                Next
            End If

        End If
    End Sub


    ''' <summary>
    ''' Both radio buttons share this handler. The button being unchecked also raises the event with
    ''' Checked False and is ignored, so only the newly checked one changes the layout.
    ''' </summary>
    Private Sub rblSQL_CheckedChanged(sender As Object, e As EventArgs) Handles rblAccess.CheckedChanged, rblSQL.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then

            Me.gbAccess.Visible = False
            Me.gbSQL.Visible = False

            Select Case DirectCast(sender, RadioButton).Name
                Case "rblSQL"
                    With Me.gbSQL
                        .Top = 120
                        .Left = 12
                        .Visible = True
                    End With

                Case "rblAccess"
                    With Me.gbAccess
                        .Top = 120
                        .Left = 12
                        .Visible = True
                    End With
            End Select

        End If
    End Sub

    ''' <summary>
    ''' The output depends on the radio button. SQL with server "host", database "db", user "u" and
    ''' password "p" gives "Server=tcp:host;Database=db;User ID=u;Password=p;". Access with only a
    ''' path gives "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\a.mdb", without a trailing
    ''' semicolon. The Load handler reads back each of these keys.
    ''' </summary>
    Friend Function BuildConnectionString() As String
        Dim retStr As String

        If gTargetApplication = GarvefenAppsEnum.appNeodata Then

            retStr = ""

            If Me.rblSQL.Checked Then
                ' TCP/IP is asked for with the tcp: prefix of the server name, as
                ' GenericADO.BuildConnectionStringSQL does (Mono's SqlClient rejects Network Library).
                retStr &= "Server=" & If(Me.txtInstanceName.Text.StartsWith("tcp:"), "", "tcp:") & Me.txtInstanceName.Text
                retStr &= ";Database=" & Me.txtDatabaseName.Text
                retStr &= ";User ID=" & Me.txtUserID.Text
                retStr &= ";Password=" & Me.txtPassword.Text
                retStr &= ";"
            Else
                retStr &= "Provider=Microsoft.Jet.OLEDB.4.0"
                retStr &= ";Data Source=" & Me.txtAccessFilePath.Text
                ' A blank Access login or password leaves its key out entirely instead of writing
                ' an empty value.
                If Me.txtAccessLogin.Text <> "" Then
                    retStr &= ";User ID=" & Me.txtAccessLogin.Text
                End If
                If Me.txtAccessPassword.Text <> "" Then
                    retStr &= ";Password=" & Me.txtAccessPassword.Text
                End If
            End If
        Else
            retStr = ""

            ' The non-Neodata format uses Data Source and Initial Catalog, the same keys the Load
            ' handler's else branch looks for.
            retStr &= "Provider=SQLOLEDB;"
            retStr &= "Data Source=" & Me.txtNNMServer.Text
            retStr &= ";Initial Catalog=" & Me.txtNNMDBName.Text
            retStr &= ";User ID=" & Me.txtNNMUserID.Text
            retStr &= ";Password=" & Me.txtNNMPassword.Text
            retStr &= ";"
        End If

        Return retStr
    End Function

    Private Sub cmdTestConnection_Click(sender As Object, e As EventArgs) Handles cmdTestConnection.Click

        ' The string is built from the current fields and never stored, so testing does not change
        ' connectionString.
        Dim connString As String = BuildConnectionString()

        Dim hl7Connection As New HL7ADO(connString)

        Cursor.Current = Cursors.WaitCursor

        If hl7Connection.TestConnection Then
            ' The cursor is reset before each message box so it does not stay as a wait cursor
            ' while the message is shown.
            Cursor.Current = Cursors.Default
            MsgBox("Connection Successful!")
        Else
            Cursor.Current = Cursors.Default
            MsgBox("Connection Failed with Error: " & hl7Connection.ErrorMessage)
        End If

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' connectionString keeps the value the caller assigned.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Me.connectionString = Me.BuildConnectionString
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click

        Dim ofd As New OpenFileDialog

        ofd.CheckFileExists = True
        ofd.Filter = "MS Access Databases (*.mdb)|*.mdb"
        ofd.Title = "Locate NeoData.mdb File"
        ofd.Multiselect = False

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only the Access path box changes. If the dialog is cancelled, the previous path
            ' stays.
            Me.txtAccessFilePath.Text = ofd.FileName
        End If
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click

        Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Build_Connection_String_Form.htm")

    End Sub
End Class
