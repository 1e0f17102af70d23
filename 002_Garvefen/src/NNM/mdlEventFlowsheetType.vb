' Models event flowsheet type records and the collection that loads them. mstEventFlowsheetTypes
' stores its draft flag, runs the given SQL through Fill, and MakeEntry wraps a data row in an
' mdlEventFlowsheetType that carries the same flag. On each entry, the draft flag turns auditing
' off and picks the grid definition dictionary that the entry looks up by its EventType. The grid
' definition it finds is cached until ClearGridDefs or the setter replaces it. Validation checks
' the fields before commit and refuses deletion of types flagged as system-required.
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.Flowsheet

Namespace NNM
	Public Class mdlEventFlowsheetType
		Inherits mdlSetupBase

		Private _isdraft As Boolean = False
		Private _associatedGridDef As mdlGridDefinition
		''' <summary>
		''' Setting this to True ensure that PreventAuditing is set to True
		''' </summary>
		Public Property IsDraft() As Boolean
			Get
				Return _isdraft
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					Me.PreventAuditing = True
				Else
					Me.PreventAuditing = False
				End If

				_isdraft = Value
			End Set
		End Property

		Public Property AssociatedGridDef() As Flowsheet.mdlGridDefinition
			Get
				' Only a successful lookup is cached, so a miss returns Nothing and the next call
				' searches again. For example, EventType "Pain" looks up key "EventsGrid.Pain".
				If _associatedGridDef Is Nothing Then
					Dim gridDefs As Dictionary(Of String, mdlGridDefinition)

					' The dictionary is chosen only when nothing is cached, so changing IsDraft
					' later keeps the old definition until ClearGridDefs runs.
					If Me.IsDraft Then
						gridDefs = FlowsheetGridDefinitions.gridDRAFTDefinitions
					Else
						gridDefs = FlowsheetGridDefinitions.gridDefinitions
					End If

					If gridDefs.ContainsKey("EventsGrid." & Me.FieldStr("EventType")) Then
						_associatedGridDef = gridDefs("EventsGrid." & Me.FieldStr("EventType"))
					Else
						Return Nothing
					End If
				End If

				Return _associatedGridDef

			End Get
			Set(ByVal value As Flowsheet.mdlGridDefinition)
				_associatedGridDef = value
			End Set
		End Property

		Public Sub ClearGridDefs()
			_associatedGridDef = Nothing
		End Sub

		Friend Sub New(ByVal dr As DataRow, ByVal da As Common.DbDataAdapter, ByVal draft As Boolean)

			MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication,
						NNMGlobals.CurrentUser.MedicalStaffID, da, dr)

			' Assigning through the property, not the field, keeps PreventAuditing in step with
			' the draft flag.
			IsDraft = draft
		End Sub

		Public Sub New(ByVal DataSeed As ModelDataSeed, ByVal draft As Boolean)
			MyBase.New(DataSeed)

			IsDraft = draft
		End Sub

		Protected Overrides Sub SetDefaultValues()

			MyBase.SetDefaultValues()

			Me("AllowComments") = False
			Me.FieldBool("InactiveNotAllowed") = False
			Me.FieldBool("DeleteNotAllowed") = False
			Me("Active") = True
		End Sub

		Public Overrides Function ValidateEntryForCommit() As Boolean

			If Not MyBase.ValidateEntryForCommit() Then Return False

			' The type's ID (the key of its row and of its grid "EventsGrid.<type>") is required and fits its column; the description fits its column.
			If Not Me.Validate_FieldIsRequired("EventType", "Event Type") Then Return False
			For Each field As String() In {New String() {"EventType", "Event Type"}, New String() {"CodeDescription", "Description"}}
				' A maximum length of zero or less skips the check. With a maximum of 20, a
				' 25-character value sets the error on that field and stops validation.
				If Me.FieldMaxLen(field(0)) > 0 AndAlso Me.FieldStr(field(0)).Length > Me.FieldMaxLen(field(0)) Then
					Me.SetError("Above Maximum Length", field(1) & "'s length cannot be longer than " & Me.FieldMaxLen(field(0)).ToString, field(0))
					Return False
				End If
			Next

			If Not Me.Validate_FieldIsUnique("Event Flowsheet Type", "CodeDescription", "Description") Then
				Return False
			End If

			' An inactive type fails only when InactiveNotAllowed is set; SetDefaultValues sets
			' both flags to False.
			If FieldBool("InactiveNotAllowed") AndAlso Not FieldBool("Active") Then
				Me.SetError("Inactive not allowed",
								"This type is required by the system and cannot be marked as inactive", "Active")
				Return False
			End If

			If Me.FieldBool("AllowComments") AndAlso Me.FieldStr("StoreComments").Trim = "" Then
				Me.SetError("Location Required", "If you Allow Comments you must choose a Comments location", "StoreComments")
				Return False
			End If

			Return True
		End Function

		Public Overloads Overrides Function ValidateEntryForDelete() As Boolean
			If Not MyBase.ValidateEntryForDelete() Then Return False

			If FieldBool("DeleteNotAllowed") Then
				Me.SetError("Delete not allowed",
								"This type is required by the system and cannot be deleted", "Active")
				Return False
			End If

			Return True
		End Function
	End Class

	Public Class mstEventFlowsheetTypes
		Inherits mstBase

		Private _IsDraft As Boolean
		Private Property IsDraft() As Boolean
			Get
				Return _IsDraft
			End Get
			Set(ByVal value As Boolean)
				_IsDraft = value
			End Set
		End Property

		Public Sub New(ByVal sql As String, ByVal draft As Boolean)
			MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID)
			' The draft flag is stored before Fill runs, so it is already in place for any
			' MakeEntry call.
			Me.IsDraft = draft
			Me.SelectQuery = sql
			Me.Fill()

		End Sub

		Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
			Return New mdlEventFlowsheetType(Dr, Me.DataAdapter, IsDraft)
		End Function

	End Class


End Namespace
