' A COM-visible wrapper that opens the demographics/OB history form for the shared current infant
' and runs the new-patient flow. NewPatient checks three privileges, shows the demographics form,
' and then shows the short admission form. Only when both steps complete does it publish the new
' IDs and admit date/time in public fields and make the infant current.
Namespace NNM

	<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
	Public Class frmNNMDemographicsOBHistoryWrap

		''' <summary>
		''' These fields are reset to 0 at the start of NewPatient and are filled only when the
		''' admission succeeds.
		''' </summary>
		Public NewInfantID As Integer
		Public NewAdmitID As Integer
		Public AdmitDate As DateTime
		''' <summary>
		''' Holds only the time part of the admit date/time.
		''' </summary>
		Public AdmitTime As DateTime

		Public Sub New()
		End Sub

		Public Sub ShowFrm()
			Try
				FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMDemographicsOBHistory(FormWrapperOnly.modFormWrapper.GetInfant()))
			Catch ex As Exception
				GenericErrorPrompt(ex, "", True, False)
			End Try
		End Sub

		Public Function NewPatient() As Boolean
			Try
				' The shared infant is cleared first, so a cancelled or failed attempt leaves no
				' current infant.
				FormWrapperOnly.modFormWrapper.ClearInfant()
				NewInfantID = 0
				NewAdmitID = 0

				' Full access is needed to all three privileges. The first one missing shows its
				' denial message and ends the flow.
				If NNMPrivileges.GetNNMPrivilegeLevel("EnterNewPatient") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
					NNMPrivileges.DisplayPermissionDenied("EnterNewPatient")
					Return False
				End If

				If NNMPrivileges.GetNNMPrivilegeLevel("frmQuickEntry") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
					NNMPrivileges.DisplayPermissionDenied("frmQuickEntry")
					Return False
				End If

				If NNMPrivileges.GetNNMPrivilegeLevel("frmInfantAdmitShort") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
					NNMPrivileges.DisplayPermissionDenied("frmInfantAdmitShort")
					Return False
				End If

				Dim NewInfant As New NNMInfant("frmnnmdemographicsobhistorywrap.newpatient")
				FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMDemographicsOBHistory(NewInfant))
				' The flow continues only when the demographics dialog has left the new infant in
				' EditMode.
				If NewInfant.EditMode <> NNMInfant.InfantEditMode.EditMode Then Return False

				' The admission form is given the server's current date. Success needs both an OK
				' result and an active admission on the infant.
				If FormWrapperOnly.modFormWrapper.ShowDialog(New frmInfantAdmitShort(NewInfant, GenericADO.DbDate(ICLADO.SQLServerDateTime().ToStrISODateTimeFmt))) = DialogResult.OK AndAlso NewInfant.ActiveAdmission IsNot Nothing Then
					NewInfantID = NewInfant.PatientID
					NewAdmitID = CInt(NewInfant.ActiveAdmission.AdmitID)
					AdmitDate = NewInfant.ActiveAdmission.AdmitDate.Value
					AdmitTime = NDDateTime.TimeOnly(NewInfant.ActiveAdmission.AdmitDateTime.Value)
					MsgBox("Admission complete for: " & NewInfant.FullName, , "Status Message")
					FormWrapperOnly.modFormWrapper.SetInfant(NewInfant)
					Return True
				End If

				Return False
			Catch ex As Exception
				GenericErrorPrompt(ex, "", True, False)
			End Try
		End Function

	End Class

End Namespace
