' Shows the quick-admit form modally and, only when the user confirms with OK, copies the new
' admission's infant ID, admission ID, date and time into public properties. The class is exposed
' to COM with a dual interface, so callers run a Show method and then read those properties, which
' keep their earlier values whenever False is returned.
Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class frmNNMQuickAdmitWrap
    Public Property InfantID As Integer
    Public Property AdmitId As Integer
    Public Property AdmitDate As Date
    Public Property AdmitTime As Date

    Public Function ShowFrm() As Boolean
        Try
            ' Passing Nothing opens the form with no prefilled admission data, unlike the ADT path
            ' below.
            Dim frm As New Garvefen.NNM.QuickAdmit.frmNNMQuickAdmit(Nothing)

            FormWrapperOnly.modFormWrapper.ShowDialog(frm)

            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim data As Garvefen.NNM.QuickAdmit.frmNNMQuickAdmit.NewAdmissionID = frm.NewAdmitData
                InfantID = data.InfantID
                AdmitId = data.AdmitID
                AdmitDate = data.AdmitDate
                AdmitTime = data.AdmitTime
                data = Nothing
                Return True
            Else
                Return False
            End If
        Catch ex As System.Exception
            ' After the prompt the function ends without a Return, so the caller receives False,
            ' the Boolean default.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

    Public Function ShowFrmForADT(ADTDataID As Integer) As Boolean
        Try
            Dim quickAdmitData As QuickAdmitData = Nothing
            ' The ADT record is first turned into prefill data; if that conversion reports
            ' failure, the form is never shown.
            If QuickAdmitDataFromADT(ADTDataID, True, quickAdmitData) = False Then
                Return False
            End If
            Dim frm As New Garvefen.NNM.QuickAdmit.frmNNMQuickAdmit(quickAdmitData)
            FormWrapperOnly.modFormWrapper.ShowDialog(frm)

            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim data As Garvefen.NNM.QuickAdmit.frmNNMQuickAdmit.NewAdmissionID = frm.NewAdmitData
                InfantID = data.InfantID
                AdmitId = data.AdmitID
                AdmitDate = data.AdmitDate
                AdmitTime = data.AdmitTime
                data = Nothing
                Return True
            Else
                Return False
            End If
        Catch ex As System.Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function
End Class
End Namespace
