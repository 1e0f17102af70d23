' Builds the birth, first-admission and active-admission vitals rows for an infant, first
' validating everything and then writing it in a separate step. The Mode property decides which
' pair of public Initialize/Commit calls does the work, so one instance can run in either the
' infant save path or the admission save path. Initialize is meant to run before Commit. It fills
' two shared lists: existing vitals rows to delete and new or changed models to save. Commit then
' works through those lists. Any failure leaves its details in Err and returns False.
Imports System.Text
Imports Garvefen.NNM.AdmissionData

Namespace NNM

	Public Class BirthAdmitVitals

		''' <summary>
		''' With InfantThenAdmission, both infant calls return True without doing anything, and the
		''' admission calls do all the work.
		''' </summary>
		Public Enum CommitMode
			InfantOnly
			AdmissionOnly
			InfantThenAdmission
		End Enum

		Public Property Mode As CommitMode = CommitMode.InfantOnly
		Public Property Infant As NNMInfant
		''' <summary>
		''' Cleared at the start of each Initialize. It is set from the first model that fails
		''' validation, deletion or commit.
		''' </summary>
		Public Property Err As ErrNNMInfant = Nothing

		''' <summary>
		''' Keyed by the vitals date/time, so a moment that is both the birth time and an admit
		''' time, or both the original and the current time, is queued only once.
		''' </summary>
		Private _toDelete As New Dictionary(Of DateTime, mdlNNMVitals)
		''' <summary>
		''' Holds the new vitals models. After validation passes, it may also hold the first
		''' admission model whose weight was changed.
		''' </summary>
		Private _toCommit As New List(Of mdlBase)

		Public Sub New(infant As NNMInfant)
			Me.Infant = infant
		End Sub

		''' <summary>
		''' Every CommitMode value is covered, so each call either returns or throws.
		''' </summary>
		Public Function InitializeForInfant() As Boolean
			Select Case Mode
				Case CommitMode.InfantOnly
					Return internal_Initialize()
				Case CommitMode.InfantThenAdmission
					Return True
				Case CommitMode.AdmissionOnly
					Throw New InvalidOperationException("Can not call InitializeForInfant when Mode is AdmissionOnly.")
			End Select
		End Function

		Public Function CommitForInfant() As Boolean
			Select Case Mode
				Case CommitMode.InfantOnly
					Return internal_Commit()
				Case CommitMode.InfantThenAdmission
					Return True
				Case CommitMode.AdmissionOnly
					Throw New InvalidOperationException("Can not call CommitForInfant when Mode is AdmissionOnly.")
			End Select
		End Function

		Public Function InitializeForAdmission() As Boolean
			Select Case Mode
				Case CommitMode.InfantOnly
					Throw New InvalidOperationException("Can not call InitializeForAdmission when Mode is InfantOnly.")
				Case CommitMode.AdmissionOnly, CommitMode.InfantThenAdmission
					Return internal_Initialize()
			End Select
		End Function

		Public Function CommitForAdmission() As Boolean
			Select Case Mode
				Case CommitMode.InfantOnly
					Throw New InvalidOperationException("Can not call CommitForAdmission when Mode is InfantOnly.")
				Case CommitMode.AdmissionOnly, CommitMode.InfantThenAdmission
					Return internal_Commit()
			End Select
		End Function

		''' <summary>
		''' Rebuilds both lists from scratch on each call. Nothing is written here: the models are
		''' only created and validated.
		''' </summary>
		Private Function internal_Initialize() As Boolean
			Dim InfantBirthDate As DateTime
			Dim InfantBirthTime As String
			Dim InfantBirthDateTime As DateTime
			Dim InfantBirthDateTimeOriginal As DateTime
			Dim InfantBirthWeight As Integer
			Dim AdmitDate As DateTime
			Dim AdmitTime As String = ""
			Dim AdmitDateTime As DateTime
			Dim AdmitWeight, AdmitWorkingWeight As Integer
			Dim ActiveAdmitDate As DateTime
			Dim ActiveAdmitTime As String = ""
			Dim ActiveAdmitDateTime As DateTime
			Dim ActiveAdmitWeight, ActiveAdmitWorkingWeight As Integer
			Dim AdmitDateTimeOriginal As DateTime

			Dim Model_InfantAdmit As AdmissionData.mdlInfantAdmit = Nothing
			Dim BirthVitalsModel As mdlNNMVitals

			Dim HasValidActiveAdmission As Boolean = False

			Dim HasAdmission As Boolean

			_toCommit.Clear()
			_toDelete.Clear()
			Err = Nothing

			'get initial values
			InfantBirthDate = Infant.BirthDate.Value
			InfantBirthTime = Infant.BirthTime
			InfantBirthDateTime = Infant.BirthDateTime.Value
			InfantBirthWeight = CInt(Infant.BirthWeight)

			' A saved infant may have had its birth date/time edited. The stored original values
			' are combined so that the vitals row at the old birth moment can also be found and
			' deleted.
			If Infant.EditMode = NNMInfant.InfantEditMode.AddMode Then
				InfantBirthDateTimeOriginal = InfantBirthDateTime
			Else
				InfantBirthDateTimeOriginal = GenericADO.DbDateTimeCombine(Infant.InfantLiveBirthModel.OriginalFieldValue("BirthDate"), Infant.InfantLiveBirthModel.OriginalFieldValue("BirthTime"))
			End If

			HasAdmission = (Infant.Admissions.Count > 0)
			If HasAdmission Then
				AdmitDate = Infant.FirstAdmission.AdmitDate.Value
				AdmitTime = Infant.FirstAdmission.AdmitTime
				AdmitDateTime = Infant.FirstAdmission.AdmitDateTime.Value
				AdmitWeight = CInt(Infant.FirstAdmission.Weight)
				AdmitWorkingWeight = CInt(Infant.FirstAdmission.WorkingWeight)

				' When there is no active admission, the active date/time keeps its default value,
				' which AddForDeletion ignores and which the later comparisons treat as a separate
				' time.
				HasValidActiveAdmission = (Infant.ActiveAdmission IsNot Nothing)
				If HasValidActiveAdmission Then
					ActiveAdmitDate = Infant.ActiveAdmission.AdmitDate.Value
					ActiveAdmitTime = Infant.ActiveAdmission.AdmitTime
					ActiveAdmitDateTime = Infant.ActiveAdmission.AdmitDateTime.Value
					ActiveAdmitWeight = Infant.ActiveAdmission.Weight
					ActiveAdmitWorkingWeight = Infant.ActiveAdmission.WorkingWeight

					' A new admission has no stored values, so its current admit time also counts
					' as the original.
					If Infant.ActiveAdmission.InfantAdmitModel.IsNewAndUncommited Then
						AdmitDateTimeOriginal = ActiveAdmitDateTime
					Else
						AdmitDateTimeOriginal = GenericADO.DbDateTimeCombine(Infant.ActiveAdmission.InfantAdmitModel.OriginalFieldValue("AdmitDate"), Infant.ActiveAdmission.InfantAdmitModel.OriginalFieldValue("AdmitTime"))
					End If
				End If
			End If

			' An infant in add mode has no stored vitals yet. Otherwise the rows at both the
			' current and the original moments are removed, so moved times get fresh rows.
			If Infant.EditMode <> NNMInfant.InfantEditMode.AddMode Then
				AddForDeletion(InfantBirthDateTime)
				AddForDeletion(InfantBirthDateTimeOriginal)

				If HasAdmission Then
					AddForDeletion(AdmitDateTime)
					AddForDeletion(ActiveAdmitDateTime)
					AddForDeletion(AdmitDateTimeOriginal)
				End If

			End If

			' When the first admission shares the birth moment, the birth weight wins. For
			' example, birth weight 3200 and admission weight 3150 at the same time cause the
			' admission's Weight to be set to 3200, and the user is warned.
			If HasAdmission And AdmitDateTime = InfantBirthDateTime Then
				If AdmitWeight <> InfantBirthWeight Then
					Model_InfantAdmit = Infant.FirstAdmission.InfantAdmitModel
					Model_InfantAdmit("Weight") = InfantBirthWeight
					AdmitWeight = InfantBirthWeight

					If AdmitDateTime = ActiveAdmitDateTime Then ActiveAdmitWeight = AdmitWeight

					MsgBox("An existing admission record was found at the birth date and time.  The weight on that record will be changed to the birth weight.", , "Warning Message")
				End If
			End If


			'start toCommit list
			BirthVitalsModel = New mdlNNMVitals(ModelDataSeed.CreateEntrySeed(Infant, "Vitals"))
			' Existing rows at these moments are queued for deletion in the same pass, so the
			' duplicate and admit-date checks are turned off for the replacement rows.
			BirthVitalsModel.Validate_SkipDuplicateCheck = True
			BirthVitalsModel.Validate_SkipAdmitDateCheck = True
			BirthVitalsModel.IsBirthVitals = True
			BirthVitalsModel("DataDate") = InfantBirthDate
			BirthVitalsModel("DataTime") = InfantBirthTime
			BirthVitalsModel("Weight") = InfantBirthWeight
			' When the times match, the birth row also serves as the admission vitals row, and it
			' takes the admission's working weight. Otherwise its working weight is the birth
			' weight.
			If HasAdmission And AdmitDateTime = InfantBirthDateTime Then
				BirthVitalsModel.IsAdmitVitals = True
				BirthVitalsModel("WorkingWeight") = AdmitWorkingWeight
			Else
				BirthVitalsModel("WorkingWeight") = InfantBirthWeight
			End If
			_toCommit.Add(BirthVitalsModel)

			If HasAdmission And InfantBirthDateTime <> AdmitDateTime Then
				Dim AdmitVitalsModel As mdlNNMVitals = New mdlNNMVitals(ModelDataSeed.CreateEntrySeed(Infant, "Vitals"))
				AdmitVitalsModel.Validate_SkipDuplicateCheck = True
				AdmitVitalsModel.Validate_SkipAdmitDateCheck = True
				AdmitVitalsModel.IsAdmitVitals = True
				AdmitVitalsModel("DataDate") = AdmitDate
				AdmitVitalsModel("DataTime") = AdmitTime
				AdmitVitalsModel("Weight") = AdmitWeight
				AdmitVitalsModel("WorkingWeight") = AdmitWorkingWeight
				_toCommit.Add(AdmitVitalsModel)
			End If

			' Creates a third row only when the active admission's moment differs from both
			' earlier ones. For example, birth 08:00, first admit 08:00 and active admit 14:00
			' give one combined birth/admit row plus one active row.
			If HasValidActiveAdmission And InfantBirthDateTime <> ActiveAdmitDateTime And AdmitDateTime <> ActiveAdmitDateTime Then
				Dim ActiveAdmitVitalsModel As mdlNNMVitals = New mdlNNMVitals(ModelDataSeed.CreateEntrySeed(Infant, "Vitals"))
				ActiveAdmitVitalsModel.Validate_SkipDuplicateCheck = True
				ActiveAdmitVitalsModel.Validate_SkipAdmitDateCheck = True
				ActiveAdmitVitalsModel.IsAdmitVitals = True
				ActiveAdmitVitalsModel("DataDate") = ActiveAdmitDate
				ActiveAdmitVitalsModel("DataTime") = ActiveAdmitTime
				ActiveAdmitVitalsModel("Weight") = ActiveAdmitWeight
				ActiveAdmitVitalsModel("WorkingWeight") = ActiveAdmitWorkingWeight
				_toCommit.Add(ActiveAdmitVitalsModel)
			End If

			' All deletions are validated before any commit is validated, and the first failure
			' stops the method.
			For Each tModel As mdlBase In _toDelete.Values
				If Not tModel.ValidateEntryForDelete Then
					Err = New ErrNNMInfant(tModel.Err, tModel.TableName)
					Return False
				End If
			Next

			For Each tModel As mdlBase In _toCommit
				If Not tModel.ValidateEntryForCommit Then
					Err = New ErrNNMInfant(tModel.Err, tModel.TableName)
					Return False
				End If
			Next

			' The changed admission model is added after the validation loop, so it is not
			' validated here. It is still saved by internal_Commit.
			If Model_InfantAdmit IsNot Nothing Then _toCommit.Add(Model_InfantAdmit)
			Return True

		End Function

		''' <summary>
		''' Deletes run before commits, so the old rows at a moment are gone before the new rows for
		''' that moment are saved. On a failure, the deletes and commits already done are not undone
		''' here.
		''' </summary>
		Private Function internal_Commit() As Boolean
			For Each tModel As mdlBase In _toDelete.Values
				If Not tModel.Delete Then
					Err = New ErrNNMInfant(tModel.Err, tModel.TableName)
					Return False
				End If
			Next

			For Each tModel As mdlBase In _toCommit
				' Models without changes are skipped. AndAlso means Commit is called only when
				' there is something to save.
				If tModel.HasChanges AndAlso Not tModel.Commit Then
					Err = New ErrNNMInfant(tModel.Err, tModel.TableName)
					Return False
				End If
			Next

			Return True
		End Function

		Private Sub AddForDeletion(ByVal DateTimeOfVitals As DateTime)

			' MinValue and MaxValue stand for an unset date/time, so no lookup is made for them.
			If DateTimeOfVitals = DateTime.MinValue Or DateTimeOfVitals = DateTime.MaxValue Then Exit Sub

			'only add each item once
			If _toDelete.Keys.Contains(DateTimeOfVitals) Then Exit Sub

			Dim Where As New StringBuilder
			Where.Append(" OrgID = " & GenericADO.SQLStr(Infant.OrgID))
			Where.Append(" and PatientID = " & GenericADO.SQLInt(Infant.PatientID))
			' Matches a stored row by its combined date and time, so a row is found only when both
			' parts equal the given moment.
			Where.Append(" and DataDate + DataTime = " & GenericADO.SQLDateTime(DateTimeOfVitals, True))

			' When no row matches, the seed is Nothing and nothing is queued.
			Dim Seed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Vitals", Where.ToString, Infant)
			If Seed IsNot Nothing Then
				Dim TempVitalsModel As New mdlNNMVitals(Seed)
				TempVitalsModel.Validate_SkipDeleteDateCheck = True
				_toDelete.Add(DateTimeOfVitals, TempVitalsModel)
			End If
		End Sub

	End Class

End Namespace
