' Opens the NeoData diagnoses dialog for the current infant, but only after a chain of checks: the
' shared NeoData connection opens for the current user, the two applications pass a version check,
' the user is active in NeoData, and the infant's medical record number maps to a NeoData patient.
' Each failed check shows a critical message box instead.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices

Namespace NNM
''' <summary>
''' AutoDual gives COM clients a dual interface, so ShowFrm can be called through early or late
''' binding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmNeodataDiagnosesWrap
    Public Sub ShowFrm(ByVal WorkingDate As Date)
        Try
            Dim Reason As String = ""
            ' Reason starts empty, and the connection and version failure boxes show whatever it
            ' holds after these calls.
            If NeoDataIntegration.EnsureNdCnOpen(NNMGlobals.CurrentUser.MedicalStaffID, Garvefen.ICLADO.GetConnection, Garvefen.NeoData.NDInterop.NdCn, Reason) Then
                If GenericADO.BidirectionalVersionCheck(Garvefen.NeoData.NDInterop.NdCn, GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appNNM, Reason) Then
                    If Garvefen.NeoData.NDUsers.UserActive(Garvefen.NeoData.NDInterop.NdCn, NNMGlobals.CurrentUser.MedicalStaffID) Then
                        Dim Inf As NNMInfant = FormWrapperOnly.modFormWrapper.GetInfant()
                        Dim ND_PatientID As Integer = GetNDPatientID(Garvefen.NeoData.NDInterop.NdCn, Inf.MedicalRecordNumber)
                        ' Zero or a negative ID means no match, so the user is asked to check the
                        ' admission and the record number.
                        If ND_PatientID > 0 Then
                            Dim NDInf As New Garvefen.NeoData.NDInfant(Garvefen.NeoData.NDInterop.NdCn, ND_PatientID)
                            FormWrapperOnly.modFormWrapper.ShowDialog(New frmNeoDataDiagnoses(Inf, NDInf, WorkingDate))
                        Else
                            modMsgBox.MsgBox("The Medical Record Number of " & Inf.MedicalRecordNumber & " cannot be found in the NeoData Database." & vbCrLf & vbCrLf & _
                                        "Please verify that the patient was admitted into NeoData and that the Medical Record Number matches the value entered into Neonatal Notes Mangers." _
                                        , MsgBoxStyle.Critical, "Patient Not Found In NeoData")
                        End If
                    Else
                        modMsgBox.MsgBox("Unable to access the Neodata Diagnoses feature." & vbCrLf & vbCrLf _
                        & "The login account " & NNMGlobals.CurrentUser.MedicalStaffID & " does not exist or is not active within NeoData.  Consult your System Administrator or Technical Support staff for assistance.", _
                        MsgBoxStyle.Critical, "No Access")
                        Exit Sub
                    End If
                Else
                    modMsgBox.MsgBox(Reason, MsgBoxStyle.Critical, "Version Check Error")
                End If
            Else
                modMsgBox.MsgBox(Reason, MsgBoxStyle.Critical, "Database Connection Error")
            End If
        Catch ex As Exception
            ' Any exception from the checks or the dialog goes to the shared error prompt rather
            ' than reaching the caller.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
    
End Class
End Namespace
