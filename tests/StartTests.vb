Imports System.Windows.Forms
Imports Garvefen.NNM

''' <summary>
''' The NNM start against the database build.sh makes from the shipped schema on the SQL Server stand-in: the
''' connection through NNMInterop and the start's login form with the seeded administrator.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub SeededAdministratorLogsInThroughTheNNMLoginForm()
        Dim interop As New NNMInterop()
        interop.InitializeICL()
        Assert.True(interop.CreateDbConnection("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                               Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"), "garvefenuser", "x"))
        Using login As New NNMStart.frmNNMLogin(interop)
            login.Show()
            Dim fields As TextBox() = login.Controls(0).Controls.OfType(Of TextBox)().ToArray()
            fields(0).Text = "admin"
            fields(1).Text = "Neonatal1"
            login.AcceptButton.PerformClick()
            Assert.Equal(DialogResult.OK, login.DialogResult)
        End Using
        Assert.Equal("admin", NNMGlobals.CurrentUser.MedicalStaffID)
    End Sub
End Class
