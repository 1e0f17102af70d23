' Consult comment entries for an infant's active admission. mdlConsultComments validates a single
' entry before it is saved. mstConsultComments loads the active admission's rows in time order and
' wraps each one in a model that shares its data adapter.
Imports System.Text

Namespace NNM

	Public Class mdlConsultComments
		Inherits mdlPTDataBase

		Public Sub New(ByVal seed As ModelDataSeed)
			MyBase.New(seed)
		End Sub

		''' <summary>
		''' The base checks run first. Each check after that sets an error on its field and stops at
		''' the first failure.
		''' </summary>
		Public Overrides Function ValidateEntryForCommit() As Boolean

			If Not MyBase.ValidateEntryForCommit Then Return False

			If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then Return False
			If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then Return False

			If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Connection) Then
				SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
				Return False
			End If

			' BirthDateTime is nullable. When it has no value, the comparison yields Nothing,
			' which If treats as False, so this check passes.
			If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.BirthDateTime Then
				SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Me.Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
				Return False
			End If

			' The admit-time check applies only to new entries or in interface mode, so stored
			' entries dated before the active admission can still be saved.
			If IsNewAndUncommited OrElse IsInterfaceMode Then
				If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
					SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Me.Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
					Return False
				End If
			End If

			If Not Validate_FieldIsRequired("ConsultType", "Consult Type") Then Return False
			If Not Validate_FieldIsRequired("PerformedBy", "Consult Performed By") Then Return False

			' One entry is allowed per organisation, patient, admission and exact date/time.
			If Not Validate_FieldsAreUnique("An entry already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then Return False

			Return True
		End Function

	End Class

	Public Class mstConsultComments
		Inherits mstPTDataBase

		Public Sub New(ByVal Infant As NNMInfant)
			MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
			Dim sql As New StringBuilder
			sql.AppendLine(" SELECT * ")
			sql.AppendLine(" FROM ConsultComments")
			sql.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
			sql.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
			' The query is limited to the active admission, so an infant must have one when this
			' is built.
			sql.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
			sql.AppendLine(" ORDER  BY DataDate + DataTime")

			SelectQuery = sql.ToString
		End Sub

		''' <summary>
		''' Each row becomes a model sharing this master's adapter, so its changes are written
		''' through the same adapter.
		''' </summary>
		Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
			Return New mdlConsultComments(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
		End Function

	End Class
End Namespace
