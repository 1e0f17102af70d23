Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' The NNM start on the database that build.sh makes from the shipped schema on the SQL Server stand-in: the
''' connection through NNMInterop.CreateDbConnection and the start's login form.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub LoginFormStaysOpenOnAWrongPasswordAndClosesOnTheRightOne()
        Dim interop As New NNMInterop()
        interop.InitializeICL()
        Assert.True(interop.CreateDbConnection("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                               Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"), "garvefenuser", "x"))
        NNMConfig.ClearCachedConfiguration()
        Dim salt As String = NNMEncryption.GenerateSalt()
        Assert.True(ICLADO.ExecNonQuery("UPDATE SecurityInfo SET Salt = " & GenericADO.SQLStr(salt) & ", PasswordHash = " &
                                        GenericADO.SQLStr(NNMEncryption.GeneratePasswordHash(salt & "Start#1")) &
                                        ", NumberFailedLogins = 0, LockedOut = 0 WHERE MedStaffID = 'admin'", True, ""))

        Using login As New NNMStart.frmNNMLogin(interop), closer As New Timer With {.Interval = 200}
            ' The refusal's message box is closed as it comes up.
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            If f.GetType().Name = "MessageBoxForm" Then f.Close()
                                        Next
                                    End Sub
            closer.Start()
            login.Show()
            Dim fields As TextBox() = login.Controls(0).Controls.OfType(Of TextBox)().ToArray()
            fields(0).Text = "admin"
            fields(1).Text = "wrong"
            login.AcceptButton.PerformClick()
            Assert.NotEqual(DialogResult.OK, login.DialogResult)
            Assert.Equal("", fields(1).Text)

            fields(1).Text = "Start#1"
            login.AcceptButton.PerformClick()
            Assert.Equal(DialogResult.OK, login.DialogResult)
        End Using
        Assert.Equal("admin", NNMGlobals.CurrentUser.MedicalStaffID)
    End Sub
End Class
