' Starts the external NeoData program and opens a NeoData diagnoses dialog for the current user
' and infant, each gated first by an NNM privilege check and a bidirectional version check.
' LaunchNeoData writes a one-time access key into the NeoData SecurityAccessKeys table and passes
' the same key on the command line. ShowNDDiags and EnsureNdCnOpen share NDInterop.NdCn, which
' EnsureNdCnOpen opens once and reuses while it stays open.
Option Explicit On
Option Strict On

Imports Garvefen.NeoData


Namespace NNM
Module NeoDataIntegration

	Public Sub LaunchNeoData(infant As NNMInfant, workingDate As DateTime)
		If NNMPrivileges.GetNNMPrivilegeLevel("Neodata") <= UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
			NNMPrivileges.DisplayPermissionDenied("Neodata")
			Exit Sub
		End If

		Dim Err As String = ""
		' Here the NNM connection is checked with NNM as the first application; ShowNDDiags checks
		' the NeoData connection with the two applications in the opposite order.
		If Not GenericADO.BidirectionalVersionCheck(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appNeodata, Err) Then
			MsgBox(Err, MsgBoxStyle.Critical, "Version Check Error")
			Exit Sub
		End If

		Dim AccessKey As Guid = Guid.NewGuid
		' The argument takes the form FROMNNM=|staffID|MRN|date|key. Because workingDate.Date is
		' concatenated as text, its time part is midnight and its format follows the current
		' culture. The key is sent here without braces.
		Dim NeoDataInstruction = NNMConfig.NNMConfigItem("NeoDataEXEPath") & " STARTIN=" & NNMConfig.NNMConfigItem("NeoDataEXEStartIn") & " FROMNNM=|" _
										& NNMGlobals.CurrentUser.MedicalStaffID & "|" & infant.MedicalRecordNumber & "|" & workingDate.Date & "|" & AccessKey.ToString

		'now add the entry to the securityAccessKey table for the given user/key
		Dim Cn As IDbConnection = Nothing
		' This connection uses a 15-second timeout and serves only this one insert; it is not the
		' shared NdCn.
		Dim strConnSql As String = BuildConnectionStringSQL(NNMConfig.NNMConfigItem("NeoDataSQLServerName"), NNMConfig.NNMConfigItem("NeoDataDatabaseName"), _
														NNMConfig.NNMConfigItem("NeoDataDatabaseLogin"), NNMConfig.NNMConfigItem("NeoDataDatabasePassword"), _
														15, "DBMSSOCN")
		If Not CnCreateAndOpen(Cn, strConnSql, True, Err) Then
			MsgBox(Err, MsgBoxStyle.Critical, "NeoData Connection Error")
			Exit Sub
		End If

		Try
			' The key row is written before Shell runs, so it already exists when the external
			' process starts. If the insert throws, Finally still disposes the connection and the
			' exception propagates, so NeoData is never launched.
			ExecNonQuery(Cn, "INSERT INTO SecurityAccessKeys (UserID, AccessKey, KeyTime) VALUES (" & SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & ", '{" _
						 & AccessKey.ToString & "}', GetDate() )")
		Finally
			Cn.Dispose()
		End Try
		Shell(NeoDataInstruction, AppWinStyle.NormalFocus)
	End Sub

	Public Sub ShowNDDiags(infant As NNMInfant, workingDate As DateTime)
		If NNMPrivileges.GetNNMPrivilegeLevel("NeoDataDiagnoses") <= UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
			NNMPrivileges.DisplayPermissionDenied("NeoDataDiagnoses")
			Exit Sub
		End If

		Dim Err = ""
		' Checks run in a fixed order: connection, version, active user, then patient. Each
		' failure shows its own message and stops.
		If EnsureNdCnOpen(NNMGlobals.CurrentUser.MedicalStaffID, ICLADO.GetConnection(), NDInterop.NdCn, Err) Then
			If BidirectionalVersionCheck(NDInterop.NdCn, GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appNNM, Err) Then

				'The patient must exist within both NNM and NeoData for the diagnoses to be viewed.
				If NDUsers.UserActive(NDInterop.NdCn, NNMGlobals.CurrentUser.MedicalStaffID) Then
					Dim ndPatientID = GetNDPatientID(NDInterop.NdCn, infant.MedicalRecordNumber)
					' A patient ID of zero or less means the medical record number has no NeoData
					' match.
					If ndPatientID > 0 Then
						Dim ndInfant As New NDInfant(NDInterop.NdCn, ndPatientID)
						FormWrapperOnly.modFormWrapper.ShowDialog(New frmNeoDataDiagnoses(infant, ndInfant, workingDate))
					Else
						MsgBox("The Medical Record Number of " & infant.MedicalRecordNumber & " cannot be found in the NeoData Database." & vbNewLine & vbNewLine & _
							   "Please verify that the patient was admitted into NeoData and that the Medical Record Number matches the value entered into Neonatal Notes Mangers.", _
									   MsgBoxStyle.Critical, "Patient Not Found In NeoData")
					End If
					Exit Sub
				End If

				MsgBox("Unable to access the Neodata Diagnoses feature." & vbNewLine & vbNewLine & _
					   "The login account " & NNMGlobals.CurrentUser.MedicalStaffID & " does not exist or is not active within NeoData.  " & _
					   "Consult your System Administrator or Technical Support staff for assistance.", _
							   MsgBoxStyle.Critical, "No Access")
				Exit Sub
			End If
			MsgBox(Err, MsgBoxStyle.Critical, "Version Check Error")
			Exit Sub
		End If
		MsgBox(Err, MsgBoxStyle.Critical, "Database Connection Error")

	End Sub

	''' <summary>
	''' Returns True at once if NdCn is already open. Otherwise it needs an open NNM connection, and
	''' a closed one throws ExceptionDBUnavailable. Because NdCn is ByRef, a new connection replaces
	''' the caller's shared variable. Any exception, including one from CBool on an unparseable
	''' NeoDataEnabled value, is shown through GenericErrorPrompt and makes the function return
	''' False with Err left as it was.
	''' </summary>
	Public Function EnsureNdCnOpen(AppUserID As String, ByRef NNMCn As IDbConnection, _
							  ByRef NdCn As IDbConnection, _
							  ByRef Err As String) As Boolean
		Try
			If Not IsCnOpen(NdCn) Then
				If IsCnOpen(NNMCn) Then
					Err = ""
					If Not CBool(NNMConfig.NNMConfigItem("NeoDataEnabled")) Then
						Err = "Connection to NeoData is disabled in the configuration."
						Return False
					End If

					Dim serverName As String = NNMConfig.NNMConfigItem("NeoDataSQLServerName")
					Dim databaseName As String = NNMConfig.NNMConfigItem("NeoDataDatabaseName")
					Dim strConnSql As String = BuildConnectionStringSQL(serverName, databaseName, _
																	NNMConfig.NNMConfigItem("NeoDataDatabaseLogin"), NNMConfig.NNMConfigItem("NeoDataDatabasePassword"), _
																	60, "DBMSSOCN")
					' Places the machine name and the app user ID in Workstation ID (for example
					' "PC01|jdoe"), which identifies the session on the server side.
					strConnSql &= "Workstation ID=" & GetMachineName() & "|" & AppUserID & ";"

					' Cleared first so that a stale, closed connection object is not passed back
					' into CnCreateAndOpen.
					NdCn = Nothing
					Dim connErr As String = ""
					If CnCreateAndOpen(NdCn, strConnSql, True, connErr) Then
						' Context info is set on every newly opened connection, before it is
						' returned for use.
						ExecNonQuery(NdCn, "SET CONTEXT_INFO 0x4E656F44617461", False)
						Return True
					Else

						Dim sb As New Text.StringBuilder
						With sb
							.AppendLine("There was a problem with connecting the ElroVo to the NeoData database (" &
										CCM(serverName, databaseName, "\") & ")")
							.AppendLine()
							.AppendLine("The error returned was: " & connErr)
							.AppendLine()
							.AppendLine("Please contact your systems administrator for assistance.  If this problem persists, please contact Garvefen for support.")
						End With

						Err = sb.ToString
						Return False
					End If

				Else
					Throw New ExceptionDBUnavailable(NNMCn)
				End If
			Else
				Return True
			End If

		Catch ex As Exception
			GenericErrorPrompt(ex)
		End Try
	End Function

End Module
End Namespace
