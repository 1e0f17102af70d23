Imports System.Text
Imports System.Windows.Forms

Namespace NNM
Public Class LoginEvent

#Region " Properties "

  Public ReadOnly Property DescriptionForUserPrompt() As String
    Get
      Return _descriptionForUserPrompt
    End Get
  End Property
  Private _descriptionForUserPrompt As String


  Public ReadOnly Property UserSystemActivityCode() As Integer
    Get
      Return _UserSystemActivityCode
    End Get
  End Property
  Private _UserSystemActivityCode As Integer

  Public ReadOnly Property ActivityForLog() As String
    Get
      Return _activityForLog
    End Get
  End Property
  Private _activityForLog As String

#End Region

#Region " Constructors "

  ''' <summary>
  ''' Fills all three read-only fields, which have no setters, so an instance's prompt text, log
  ''' text and activity code never change after construction.
  ''' </summary>
  Public Sub New(ByVal Description As String, ByVal UserSystemActivityCode As Integer, ByVal UserSystemActivity As String)
    _descriptionForUserPrompt = Description
    _activityForLog = UserSystemActivity
    _UserSystemActivityCode = UserSystemActivityCode
  End Sub

#End Region

#Region " Public Methods "

  Public Sub Show()
    ' # Build form so we can set as topmost and have messagebox pop in front of it
    Dim frm As New Form() With {.TopMost = True}
    ' Passing the hidden topmost form as owner keeps the dialog in front of other windows, and the
    ' call blocks until the user presses OK.
    MessageBox.Show(frm, DescriptionForUserPrompt, "Login", MessageBoxButtons.OK)
    ' The owner form is never shown itself and is disposed only after the dialog has closed.
    frm.Dispose()
  End Sub

  Public Sub Log(ByVal user As NNMUser)
    ' Logs against the user's MedicalStaffID through the string overload, so both overloads write
    ' the same row.
    Log(user.MedicalStaffID)
  End Sub

  Public Sub Log(ByVal MedicalStaffID As String)

    Dim sb As New StringBuilder

    ' Builds one INSERT as text, with each value spliced in through the GenericADO helpers.
    sb.AppendLine(" INSERT INTO SystemUserActivityLog ")
    sb.AppendLine(" ( ")
    sb.AppendLine("   userid, ")
    sb.AppendLine("   activitydatetime, ")
    sb.AppendLine("   usersystemactivity, ")
    sb.AppendLine("   usersystemactivitycode, ")
    sb.AppendLine("   computername ")
    sb.AppendLine(" ) ")
    sb.AppendLine(" VALUES ")
    sb.AppendLine(" ( ")
    sb.AppendLine("   " & GenericADO.SQLStr(MedicalStaffID) & ", ")
    ' The timestamp comes from a database function, not from the client's clock.
    sb.AppendLine("   dbo.ISOGetDate(), ")
    sb.AppendLine("   " & GenericADO.SQLStr(ActivityForLog) & ", ")
    sb.AppendLine("   " & GenericADO.SQLInt(UserSystemActivityCode) & ", ")
    ' Records the workstation name from the computerName environment variable.
    sb.AppendLine("   " & GenericADO.SQLStr(Environ("computerName")))
    sb.AppendLine(" )  ")

    ICLADO.ExecNonQuery(sb.ToString(), "")
  End Sub

#End Region

End Class
End Namespace
