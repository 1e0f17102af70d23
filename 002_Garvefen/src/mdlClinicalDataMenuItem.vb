''' <summary>
''' Loads clinical data menu item rows and builds new ones. mstClinicalDataMenuItem runs the SQL it
''' is given as soon as it is constructed and wraps each row through MakeEntry as an
''' mdlClinicalDataMenuItem tied to the list's DataAdapter. CreateMenuItem starts a new entry from
''' the list and fills its fields. A sort order of -1 is turned into a database NULL, and optional
''' Allowed and RefreshPatientInfo columns are written only when the row has them. A form named
''' "Separator" is kept off every menu.
''' </summary>
Public Class mdlClinicalDataMenuItem
	Inherits mdlSetupBase
	Public Sub New(dr As DataRow, da As Common.DbDataAdapter)
		MyBase.New(ICLADO.GetConnection, CurrentApplication, NNM.NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
	End Sub
End Class

Public Class mstClinicalDataMenuItem
	Inherits mstBase

	Public Sub New(ByVal sql As String, cn As IDbConnection)
		MyBase.New(cn, CurrentApplication, NNM.NNMGlobals.CurrentUser.MedicalStaffID)
		SelectQuery = sql
		' Fill runs inside the constructor, so creating the list queries the database at once,
		' using the connection passed in.
		Me.Fill()
	End Sub
	Protected Overrides Function MakeEntry(Dr As System.Data.DataRow) As mdlBase
		' Each wrapped row gets the list's shared DataAdapter, so entries use the same adapter
		' that loaded them.
		Return New mdlClinicalDataMenuItem(Dr, DataAdapter)
	End Function

	Public Function CreateMenuItem(formName As String, displayName As String, Optional IsSpecial As Boolean = False, Optional affectsReminders As Boolean = False,
		Optional AllClinicalDataSortOrder As Integer = -1,
		Optional LabsSortOrder As Integer = -1,
		Optional ExamsSortOrder As Integer = -1,
		Optional FlowsheetQuickLinksSortOrder As Integer = -1,
		Optional PatientCentralScreenButtonsSortOrder As Integer = -1,
		Optional AllowedOnAllClinicalData As Boolean = True,
		Optional AllowedOnLabs As Boolean = False,
		Optional AllowedOnExams As Boolean = False,
		Optional AllowedOnPatientCentralButtons As Boolean = True,
		Optional AllowedOnFlowsheetQuicklinks As Boolean = True,
		Optional RefreshPatientInfo As Boolean = False) As mdlClinicalDataMenuItem

		' DirectCast throws if NewEntry returns anything other than an mdlClinicalDataMenuItem.
		Dim result = DirectCast(NewEntry, mdlClinicalDataMenuItem)
		With result
			.Field("formName") = formName
			.Field("displayName") = displayName
			.Field("IsSpecial") = IsSpecial
			.Field("affectsReminders") = affectsReminders
			' -1 means "no position on this menu". For example, LabsSortOrder left at -1 stores
			' NULL, while 3 stores 3. The same rule applies to all five sort orders.
			If (AllClinicalDataSortOrder = -1) Then
				.Field("AllClinicalDataSortOrder") = DBNull.Value
			Else
				.Field("AllClinicalDataSortOrder") = AllClinicalDataSortOrder
			End If
			If (LabsSortOrder = -1) Then
				.Field("LabsSortOrder") = DBNull.Value
			Else
				.Field("LabsSortOrder") = LabsSortOrder
			End If
			If (ExamsSortOrder = -1) Then
				.Field("ExamsSortOrder") = DBNull.Value
			Else
				.Field("ExamsSortOrder") = ExamsSortOrder
			End If
			If (FlowsheetQuickLinksSortOrder = -1) Then
				.Field("FlowsheetQuickLinksSortOrder") = DBNull.Value
			Else
				.Field("FlowsheetQuickLinksSortOrder") = FlowsheetQuickLinksSortOrder
			End If
			If (PatientCentralScreenButtonsSortOrder = -1) Then
				.Field("PatientCentralScreenButtonsSortOrder") = DBNull.Value
			Else
				.Field("PatientCentralScreenButtonsSortOrder") = PatientCentralScreenButtonsSortOrder
			End If
			' These columns may be absent from the row, so each one is written only when
			' FieldExists finds it. Otherwise the write is skipped.
			If (.FieldExists("AllowedOnAllClinicalData")) Then
				.Field("AllowedOnAllClinicalData") = AllowedOnAllClinicalData
			End If
			If (.FieldExists("AllowedOnLabs")) Then
				.Field("AllowedOnLabs") = AllowedOnLabs
			End If
			If (.FieldExists("AllowedOnExams")) Then
				.Field("AllowedOnExams") = AllowedOnExams
			End If
			If (.FieldExists("AllowedOnPatientCentralButtons")) Then
				.Field("AllowedOnPatientCentralButtons") = AllowedOnPatientCentralButtons
			End If
			If (.FieldExists("AllowedOnFlowsheetQuicklinks")) Then
				.Field("AllowedOnFlowsheetQuicklinks") = AllowedOnFlowsheetQuicklinks
			End If
			If (.FieldExists("RefreshPatientInfo")) Then
				.Field("RefreshPatientInfo") = RefreshPatientInfo
			End If
			' The comparison is case-sensitive. A separator clears all five Allowed flags,
			' whatever was passed. Only the AllowedOnAllClinicalData column is checked before all
			' five are written.
			If (formName = "Separator") Then
				If (.FieldExists("AllowedOnAllClinicalData")) Then
					.Field("AllowedOnAllClinicalData") = False
					.Field("AllowedOnLabs") = False
					.Field("AllowedOnExams") = False
					.Field("AllowedOnPatientCentralButtons") = False
					.Field("AllowedOnFlowsheetQuicklinks") = False
				End If
			End If
		End With
		Return result
	End Function
End Class
