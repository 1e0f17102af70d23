Imports System.Runtime.InteropServices
Imports IsoFw.StdLib

Namespace NNM.FormWrapperOnly
''' <summary>
''' AutoDual exposes these members to COM callers; most of them report errors through a prompt
''' instead of letting them reach the caller.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class clsFormWrapper

  Public Sub SetInfant(ByVal NNMPatientID As Int32, ByVal CreatedInRoutine As String)
   Try
     modFormWrapper.SetInfant(NNMPatientID, CreatedInRoutine)
   Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
   End Try
 End Sub

 Public Sub ClearInfant()
  Try
   Call modFormWrapper.ClearInfant()
  Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
  End Try
 End Sub

 ''' <summary>
 ''' Valid patient IDs start at 1, so 0 cannot be mistaken for a real infant.
 ''' </summary>
 Public Function GetInfantID() As Int32
  If Not modFormWrapper.GetInfant() Is Nothing Then
   GetInfantID = modFormWrapper.GetInfant().PatientID
  Else
   GetInfantID = 0 'Special case.  Means an infant is not selected.
  End If
 End Function

 Public Function GetAdmitID() As Int32
  If Not modFormWrapper.GetInfant() Is Nothing AndAlso _
     Not modFormWrapper.GetInfant().ActiveAdmission Is Nothing Then
            GetAdmitID = CType(modFormWrapper.GetInfant().ActiveAdmission.AdmitID, Int32)
  Else
   GetAdmitID = 0 'Special case.  Means no active stay selected
  End If
 End Function

 Public Sub SetActiveAdmissionByDate(ByVal WorkingDate As Date)
  Try
   ' Use the date supplied to decide which admission stay we are viewing
   Call modFormWrapper.SetActiveAdmissionByDate(WorkingDate)
  Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
  End Try
 End Sub

 ''' <summary>
 ''' Returns Date.MinValue when there is no stay, no admit time, or an error.
 ''' </summary>
 Public Function GetActiveAdmissionDateTime() As Date
  Try
   If GetAdmitID() > 0 Then
                GetActiveAdmissionDateTime = modFormWrapper.GetInfant().ActiveAdmission.AdmitDateTime.GetValueOrDefault(Date.MinValue)
   Else
    GetActiveAdmissionDateTime = Date.MinValue
   End If
  Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
  End Try
 End Function

 Public Sub SetActiveAdmissionById(ByVal AdmitID As Int32)
  Try
   ' Use the admitID supplied to decide which admission stay we are viewing
   Call modFormWrapper.SetActiveAdmissionByID(AdmitID)
  Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
  End Try
 End Sub


 ''' <summary>
 ''' Requires an infant to be set. Only ReadOnlyLevel on the discharge form is blocked here.
 ''' </summary>
 Public Sub ReverseDischarge()
  ' frmInfantDischargeShort has been the only form ever to call ReverseDischarge.
  ' The form calling the reverse discharge routine must have the read/write priv to the calling form
  ' in order for the reverse discharge to work.
        If NNMPrivileges.GetNNMPrivilegeLevel("frmInfantDischargeShort") = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            modMsgBox.MsgBox("Since you do not have the authority to discharge a patient you are not allow to reverse a discharge.", MsgBoxStyle.Exclamation, "Warning Message")
            Exit Sub
        End If
  Dim Infant As NNMInfant = modFormWrapper.GetInfant
  Dim LastAdmission As AdmissionData = Infant.LastAdmission
  ' The last stay becomes the active one even if the user later cancels.
  Infant.ActiveAdmission = Infant.LastAdmission
  If Infant.ActiveAdmission Is Nothing Then
   Call modMsgBox.MsgBox("No admissions found.", MsgBoxStyle.OkOnly, "Error")
   Exit Sub
  End If
  If Not Infant.ActiveAdmission.IsDischarged Then
   Call modMsgBox.MsgBox("There is already an open service stay which began on " & ToStrISODateTimeFmt(Infant.ActiveAdmission.AdmitDateTime.Value) & ".  No discharge reversals can be done if there is already an open service stay.", MsgBoxStyle.Exclamation, "Error")
   Exit Sub
  End If

  ' Proceeds unless the answer is No.
  If Not modMsgBox.MsgBox("This function should only be used to re-open a service stay when a discharge was done inadvertantly.   If this is a new service stay (re-admission), use the Admit Patient button.   Do you want to proceed with the discharge reversal? ", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then
            ' Commit runs only after validation passes.
            If LastAdmission.ReverseDischarge_ValidateForCommit() AndAlso LastAdmission.ReverseDischarge_Commit(True) Then
                ' The reverse was successfull, the current infant has just one stay active at a time.
                ' We need to clear out the admissions in the infant object so they are reloaded with the stay newly opened back up.
    Call Infant.ClearAdmissions()
                ' Every outcome clears the admissions, so the infant reloads its stays from
                ' storage.
                Call modMsgBox.MsgBox("Discharge reversal successful", MsgBoxStyle.OkOnly, "Status Message")
            ElseIf LastAdmission.Err.ConcurrencyProblem Then
                Call modMsgBox.MsgBox(LastAdmission.Err.Description & vbCrLf & vbCrLf & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, LastAdmission.Err.Title)
                ' The discharge won't be reversed, but we need to clear out the Infant object
                ' to allow the concurrency problem to be resolved.
                Call Infant.ClearAdmissions()
            Else
                Call modMsgBox.MsgBox(LastAdmission.Err.Description, MsgBoxStyle.Exclamation, LastAdmission.Err.Title)
                ' The discharge won't be reversed, but we need to clear out the Infant object.
                Call Infant.ClearAdmissions()
            End If
   End If
 End Sub

End Class
End Namespace
