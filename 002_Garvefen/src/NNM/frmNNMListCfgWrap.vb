' Opens the list configuration dialog from COM-visible wrapper methods, each reporting any
' exception through GenericErrorPrompt instead of throwing. ShowFrm picks its database by a config
' flag: when set, it opens the NeoData connection, version-checks it and confirms the user is
' active before showing the form. The other two methods always use the ICLADO connection and add a
' row filter built from their arguments.
Imports System.Runtime.InteropServices
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class frmNNMListCfgWrap
    Public Sub ShowFrm(TableName As String)
        Try
            If NNMConfig.NNMConfigItem("FHHUseNeoDataDb") Then
                Dim ErrorMessage As String = ""
                ' ErrorMessage is handed to both checks and is the text shown when either returns
                ' False.
                If NeoDataIntegration.EnsureNdCnOpen(NNMGlobals.CurrentUser.MedicalStaffID, ICLADO.GetConnection(), NeoData.NDInterop.NdCn, ErrorMessage) Then
                    If GenericADO.BidirectionalVersionCheck(NeoData.NDInterop.NdCn, GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appNNM, ErrorMessage) Then
                        ' The user's MedicalStaffID is only checked once the connection and
                        ' version checks have passed.
                        If NeoData.NDUsers.UserActive(NeoData.NDInterop.NdCn, NNMGlobals.CurrentUser.MedicalStaffID) Then
                            modFormWrapper.ShowDialog(New frmNNMListCfg(NeoData.NDInterop.NdCn, GarvefenAppsEnum.appNeodata, TableName))
                        Else
                            MsgBox("Unable to access the List Configuration." & vbCrLf & vbCrLf & "The login account " & NNMGlobals.CurrentUser.MedicalStaffID & " does not exist or is not active within NeoData.  Consult your System Administrator or Technical Support staff for assistance.", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "No Access")
                        End If
                    Else
                        MsgBox(ErrorMessage, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Version Check Error")
                    End If
                Else
                    MsgBox(ErrorMessage, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Database Connection Error")
                End If
            Else
                ' Without the flag, no connection, version or user checks are made.
                modFormWrapper.ShowDialog(New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, TableName))
            End If
        Catch ex As Exception : GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Public Sub ShowFrmNursingFlowsheetCodes(CodeType As String)
        Try
            ' The filter joins "CodeType = " with the SQLStr form of CodeType, and CodeType is
            ' also passed as the last argument.
            modFormWrapper.ShowDialog(New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM,
                                              "nursingflowsheetcodes", "CodeType = " & SQLStr(CodeType), CodeType))
            ' Runs only after the dialog call returns without error, so cached codes are cleared
            ' once editing may have changed them.
            Flowsheet.NursingFlowsheetCodes.ClearCodes()
        Catch ex As Exception : GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Public Sub ShowFrmGrowthChartPercentiles(ChartType As String, Gender As String) ' use full gender name, not abbreviation, e.g. "Male" instead of "M"
        Dim GenderAbbrev As String = ""
        Dim ChartVarName As String = ""
        Try
            ' Matching is case-insensitive, so "FEMALE" gives "F". An abbreviation such as "M"
            ' throws, and the form is never shown.
            Select Case LCase(Gender)
                Case "male" : GenderAbbrev = "M"
                Case "female" : GenderAbbrev = "F"
                Case "both" : GenderAbbrev = "B"
                Case Else : Throw New Exception("Invalid gender")
            End Select
            ' For example, "HeadCirc" selects HeadCircChart. Any other value throws before the
            ' form is built.
            Select Case LCase(ChartType)
                Case "weight" : ChartVarName = "WeightChart"
                Case "headcirc" : ChartVarName = "HeadCircChart"
                Case "length" : ChartVarName = "LengthChart"
                Case Else : Throw New Exception("Invalid chart type")
            End Select
            modFormWrapper.ShowDialog(New frmNNMListCfg(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM,
                                              ChartVarName, "Gender = " & SQLStr(GenderAbbrev), Gender))
        Catch ex As Exception : GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
