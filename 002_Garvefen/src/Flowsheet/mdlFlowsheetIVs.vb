' Implements the IV record of the nursing flowsheet on top of the generic flowsheet record,
' mapping the generic DataDate, DataTime and DataDateTime fields onto the IV's StartDate and
' StartTime columns. ValidateEntryForCommit runs before saving and checks the IV against its
' stored pump entries and against other IVs on the same or the next flowsheet day.
' PerformFlowsheetSpecificPostCommitActions then runs inside the commit transaction and copies the
' pump entries of the IV being revised onto the new IV. ValidateComponentsScreen and
' FormatComponentText both rely on the Has*Data helpers, which read the same DrEntry row, to tell
' which component category is filled in.
Imports Garvefen.NNM
Imports Garvefen.Flowsheet.NrsIVs

Namespace Flowsheet
Public Class mdlFlowsheetIVs
    Inherits mdlFlowsheet

    ''' <summary>
    ''' Reads are matched case-insensitively after lowercasing. DataDateTime joins the date part of
    ''' StartDate with the time of day of StartTime, so a StartDate at midnight and a StartTime
    ''' carrying 14:30 give that same day at 14:30.
    ''' </summary>
    Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            Select Case FieldName.ToLower
                Case "datadatetime"
                    Dim d1 As Date = FieldDate("StartDate")
                    Dim d2 As Date = FieldDate("StartTime")
                    Return d1.Add(d2.TimeOfDay)
                Case "datadate"
                    Return MyBase.Field("StartDate")
                Case "datatime"
                    Return MyBase.Field("StartTime")
                Case Else
                    Return MyBase.Field(FieldName)
            End Select
        End Get
        Set(ByVal value As Object)
            ' Only DataDate and DataTime are redirected to the start columns on write; every other
            ' name, DataDateTime included, is passed to the base property as it is.
            Select Case FieldName.ToLower
                Case "datadate"
                    MyBase.Field("startdate") = value
                Case "datatime"
                    MyBase.Field("starttime") = value
                Case Else
                    MyBase.Field(FieldName) = value
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Adds no state of its own; all setup is done by the base flowsheet constructor.
    ''' </summary>
    Friend Sub New(ByVal UserID As String, _
                   ByVal Infant As IInfant, _
                   ByVal Da As Common.DbDataAdapter, _
                   ByVal DrEntry As DataRow, _
                   ByVal gd As mdlGridDefinition)

        MyBase.New(UserID, Infant, Da, DrEntry, gd)
    End Sub

    ''' <summary>
    ''' The base actions run first, and a False from them stops this method before any entries are
    ''' copied. Any failure here surfaces as an exception rather than a False return.
    ''' </summary>
    Public Overrides Function PerformFlowsheetSpecificPostCommitActions() As Boolean
        'Revised copy the IVs to the latest IV

        If MyBase.PerformFlowsheetSpecificPostCommitActions() = False Then Return False

        ' The copied entries are committed on the same connection, so they must share the
        ' transaction of the IV commit; called outside that transaction, this throws instead of
        ' writing entries on their own.
        If GenericADO.CnGetTransaction(Connection) Is Nothing Then Throw New Exception("PerformFlowsheetSpecificCommitActions is designed to be called from within the Commit Transaction.  It was just reached outside of a transaction.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")


        ' Copying happens only when this IV revises another IV and at least one component was
        ' entered. The warning shown near the end of ValidateEntryForCommit covers the revision
        ' case with no components.
        If mdlBeingRevised Is Nothing = False AndAlso FieldStr("ComponentsDescription") <> "" Then 'All IVs should not be cloned if no IV components were entered.   This prevents accidental cloning after the revise button is pressed.
            'Copy all entries from the original.   We should have only marked the IV file (although we should undo the entries and components).   All entries should be grabbed as new objects.
            Dim entriesOfOriginalIV As New mstFlowsheetIVEntries(CType(mdlBeingRevised, mdlFlowsheetIVs), GridDef.ChildGridDef, True)
            ' The original IV's entries are read from mdlBeingRevised, while new entries are
            ' created in a collection bound to this IV.
            Dim entriesOfWorkingIV As New mstFlowsheetIVEntries(Me, GridDef.ChildGridDef, False)
            ' These two values carry over between loop passes. An original entry (Revision 0) that
            ' is marked Revised sets them, and each following entry with a nonzero Revision takes
            ' them, so this depends on the collection listing each revised entry before its
            ' revisions.
            Dim revisedID As String = ""
            Dim revisedDateTime As String = ""

            For Each NeedToBeRevisedEntry As mdlFlowsheetIVEntries In entriesOfOriginalIV

                ' Each original entry gets a fresh working entry, so the original rows stay as
                ' they are.
                Dim addedEntry As mdlFlowsheetIVEntries = entriesOfWorkingIV.NewEntry

                'Clone all the fields, then reset the NrsIVsID to the current ID.
                NeedToBeRevisedEntry.CopyTo(addedEntry)
                ' CopyTo also copies the old parent ID, so the copy is pointed back at this IV's
                ' NrsIVsID.
                addedEntry.FieldInt("NrsIVsID") = FieldInt("NrsIVsID")
                addedEntry.UpdatedBy_SetOnCommit = False

                If addedEntry.FieldInt("Revision") = 0 Then
                    If addedEntry.FieldBool("Revised") = True Then 'newly marked as revised 
                        ' The entry is committed once before EntityID is read, so revisedID is the
                        ' value the entry holds after that commit. The same entry is committed
                        ' again at the end of the pass, once EntityDateTime is set.
                        addedEntry.Commit()
                        revisedID = addedEntry.FieldStr("EntityID")
                        If addedEntry.FieldIsNullOrEmpty("EntityDateTime") Then
                            ' When EntityDateTime is empty, the entry's DataDateTime is stored as
                            ' an ISO date-time string with seconds and is also kept for the
                            ' revisions that follow.
                            revisedDateTime = addedEntry.FieldDate("DataDateTime").ToStrISODateTimeWSecondsFmt
                            addedEntry.Field("EntityDateTime") = revisedDateTime
                        Else
                            ' If the entry already has an EntityDateTime, the carried value is
                            ' cleared, so the check further down leaves the copied EntityDateTime
                            ' of its revisions unchanged.
                            revisedDateTime = ""
                        End If
                    Else
                        ' An original entry that is not marked Revised clears both carried values,
                        ' so a later revision does not pick up the link of an earlier entry.
                        revisedID = ""
                        revisedDateTime = ""
                    End If
                Else  'This was revised.
                    'Set up the revision details here.
                    addedEntry.Field("EntityID") = revisedID
                    ' EntityID is always overwritten, even with "", while EntityDateTime is only
                    ' overwritten when a value was carried over.
                    If revisedDateTime <> "" Then addedEntry.Field("EntityDateTime") = revisedDateTime
                End If

                'Each starting entry gets a new instance of the working entry.  Set up a new entry here.   Make sure that its not revised, continued from or added to anything but the original   
                addedEntry.Commit()
            Next

        End If
        Return True
    End Function


    ''' <summary>
    ''' The base defaults are applied first, so BagHungBy ends up as the current user's medical
    ''' staff ID even if the base set a value for it.
    ''' </summary>
    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
        FieldStr("BagHungBy") = NNMGlobals.CurrentUser.MedicalStaffID
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order, and the first one that fails sets the error text and
    ''' returns False. The user may also be prompted, so this can block on a dialog.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        Dim sql As String = ""

        'Do not need to undo revisions.

        If MyBase.ValidateEntryForCommit = False Then Return False

        ' The IV ID and the start time are required before any of the time-window queries below,
        ' which are built from them.
        If Validate_FieldIsRequired("IVIDUserAssigned", "IV ID") = False Then Return False
        If Validate_FieldIsRequired("StartTime", "start time") = False Then Return False

        ' The checks in this block apply only to a revision and compare against the rows of the IV
        ' being revised.
        If mdlBeingRevised Is Nothing = False Then

            'Insure that the IV start time cannot be greater than the first entry.
            sql = "SELECT COUNT(*) FROM NrsIVEntries WHERE  orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
                   " and patientid = " & Infant.PatientID & _
                   " and NrsIVsID = " & mdlBeingRevised.FieldInt("NrsIVsID") & _
                   " and Revised = 0  and DataDate + DataTime < " & GenericADO.SQLDateTime(NDDateTime.DateAndTime(FieldDate("StartDate"), FieldDate("StartTime")), True)


            ' Any non-revised pump entry of the original IV that is earlier than the new start
            ' rejects the save. For example, moving the start to 10:00 when an entry exists at
            ' 09:30 gives a count of 1, and the save fails.
            If GenericADO.DbInt(ICLADO.ExecScalar(sql, Nothing, False)) > 0 Then SetError("Revised time cannot be later than any of the IV entries.") : Return False

            'Check for continued from IV entries when IV is changed.
            If FieldStr("IVIDUserAssigned") <> mdlBeingRevised.FieldStr("IVIDUserAssigned") Then
                ' Searches the next flowsheet day, from one to two days after the start of this
                ' IV's flowsheet day, for a non-revised IV that is continued from the old IV ID.
                ' Renaming the IV would break that link, so any match blocks the change.
                sql = "SELECT COUNT(*) NrsIVsID FROM NrsIVs " & _
                    "WHERE  nrsivs.orgid = " & GenericADO.SQLStr(FieldStr("OrgID")) & _
                    " and nrsivs.patientid = " & FieldInt("PatientID") & _
                    " and nrsivs.startdate + nrsivs.starttime >= " & GenericADO.SQLDateTime(FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(FieldDate("DataDateTime")).AddDays(1), True) & _
                    " and nrsivs.startdate + nrsivs.starttime < " & GenericADO.SQLDateTime(FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(FieldDate("DataDateTime")).AddDays(2), True) & _
                    " and continuedfromid = " & GenericADO.SQLStr(mdlBeingRevised.FieldStr("IVIDUserAssigned")) & _
                    " AND NrsIVs.Revised=0"
                If GenericADO.DbInt(ICLADO.ExecScalar(sql, Nothing, False)) > 0 Then SetError("Since this IV is continued tomorrow you cannot change the IV ID.") : Return False
            End If
        End If

        ' The stop checks run only when a stop time is entered. Without one, the IV is treated as
        ' still running.
        If FieldStr("StopTime") <> "" Then

            ' During a revision the entries still belong to the original IV, so its NrsIVsID is
            ' queried; otherwise this IV's own ID is used.
            sql = "SELECT COUNT(*) FROM NrsIVEntries WHERE  orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
                   " and patientid = " & Infant.PatientID & _
                   " and NrsIVsID = " & If(mdlBeingRevised Is Nothing, FieldInt("NrsIVsID"), mdlBeingRevised.FieldInt("NrsIVsID")) & _
                   " and Revised = 0  and DataDate + DataTime > " & GenericADO.SQLDateTime(NDDateTime.DateAndTime(FieldDate("StopDate"), FieldDate("StopTime")), True)

            If GenericADO.DbInt(ICLADO.ExecScalar(sql, Nothing, False)) > 0 Then SetError("Stop time cannot be earlier than any of the IV entries.") : Return False

            ' The continuation check runs only when the flowsheet day holding this IV has already
            ' ended by the database server's clock. Before that, stopping an IV is not checked
            ' against the next day.
            If FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(FieldDate("DataDateTime")).AddDays(1) < ICLADO.SQLServerDateTime Then
                'This means that today's flowsheet totals have passed.   Therefore the IV should not be allowed to be stopped.  Must be using continued
                'Check for continued from IV entries when IV is stopped.
                sql = "SELECT COUNT(*) NrsIVsID FROM NrsIVs " & _
                    "WHERE  nrsivs.orgid = " & GenericADO.SQLStr(FieldStr("OrgID")) & _
                    " and nrsivs.patientid = " & FieldInt("PatientID") & _
                    " and nrsivs.startdate + nrsivs.starttime >= " & GenericADO.SQLDateTime(FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(FieldDate("DataDateTime")).AddDays(1), True) & _
                    " and nrsivs.startdate + nrsivs.starttime < " & GenericADO.SQLDateTime(FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(FieldDate("DataDateTime")).AddDays(2), True) & _
                    " and continuedfromid = " & GenericADO.SQLStr(FieldStr("IVIDUserAssigned")) & _
                    " AND NrsIVs.Revised=0"

                If GenericADO.DbInt(ICLADO.ExecScalar(sql, Nothing, False)) > 0 Then SetError("Since this IV is continued tomorrow you cannot stop this IV.") : Return False

            End If

            ' A stop equal to the start is accepted; only a stop strictly earlier than the start
            ' is rejected.
            If NDDateTime.DateAndTime(FieldDate("StartDate"), FieldDate("StartTime")) > NDDateTime.DateAndTime(FieldDate("StopDate"), FieldDate("StopTime")) Then
                SetError("Stop time must be later than the start time.")
                Return False
            End If
        End If

        ' A new IV with no components needs the user to confirm. Answering No cancels the save
        ' with an error.
        If mdlBeingRevised Is Nothing = True AndAlso FieldStr("ComponentsDescription") = "" Then
            If modMsgBox.MsgBox("No IV components have been entered.   No pump entries will be allowed if no components have been selected.  Do you want to save this IV?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.No Then
                SetError("Save cancelled")
                Return False
            End If
        End If

        ' This is informational only and does not stop the save. It matches the condition that
        ' skips entry copying after commit.
        If mdlBeingRevised Is Nothing = False AndAlso FieldStr("ComponentsDescription") = "" Then
            modMsgBox.MsgBox("No IV pump entries will be copied from the IV being revised since no IV components were entered.", MsgBoxStyle.OkOnly, "Status Message")
        End If

        ' The duplicate ID check runs for a new IV that has not been saved yet (NrsIVsID 0) and
        ' for a revision whose IV ID changed. An existing IV saved without a revision is not
        ' checked again.
        If (mdlBeingRevised Is Nothing AndAlso FieldInt("NrsIVsID") = 0) OrElse (mdlBeingRevised Is Nothing = False AndAlso FieldStr("IVIDUserAssigned") <> mdlBeingRevised.FieldStr("IVIDUserAssigned")) Then
            ' The window covers the flowsheet day containing DataDateTime. If that day starts at
            ' time T, starts from T up to but not including T plus 23 hours 59 minutes are
            ' counted, and this IV's own row is excluded.
            sql = "SELECT COUNT(*) FROM NrsIVs " & _
                " WHERE  nrsivs.orgid = " & GenericADO.SQLStr(FieldStr("OrgID")) & _
                " and nrsivs.patientid = " & FieldInt("PatientID") & _
                " and nrsivs.startdate + nrsivs.starttime >= " & GenericADO.SQLDateTime(FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(FieldDate("DataDateTime")), True) & _
                " and nrsivs.startdate + nrsivs.starttime < " & GenericADO.SQLDateTime(FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(FieldDate("DataDateTime")).AddDays(1).AddMinutes(-1), True) & _
                " and IVIDUserAssigned = " & GenericADO.SQLStr(FieldStr("IVIDUserAssigned")) & _
                " AND NrsIVs.Revised=0 and NrsivsID <> " & FieldInt("NrsIVsID")


            ' The IV being revised is excluded as well, so its old row does not count as a
            ' duplicate.
            If mdlBeingRevised Is Nothing = False Then
                sql = sql & " and NrsivsID <> " & mdlBeingRevised.FieldInt("NrsIVsID")
            End If

            If GenericADO.DbInt(ICLADO.ExecScalar(sql, Nothing, False)) > 0 Then SetError("IV ID already exists.  If you do not see the entry on your screen, it may be a completed IV or someone may have added it since you first displayed the IVs.   Press the 'Show All' button to see the entire list of IVs.") : Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns False with errorMessage set at the first rule that fails; on success errorMessage is
    ''' left untouched. The rules read the current DrEntry values, so this reflects what is on the
    ''' screen now.
    ''' </summary>
    Friend Function ValidateComponentsScreen(ByRef errorMessage As String) As Boolean

        'We have to look to the value provided on the screen as to what the user is trying to accomplish.   If the user deletes the components dialog then re-fills it then we have to wait until saving of the screen to determine the actual values.

        'For now check to see if the user has already selected blood products, TPN or LLD.
        Dim hasHyperal As Boolean = False
        Dim hasBlood As Boolean = False
        Dim hasSolution As Boolean = False
        Dim hasLipids As Boolean = False
        Dim hasLRS As Boolean = False

        hasSolution = HasSolutionData()
        hasLipids = HasLipidData()
        hasHyperal = HasHyperalData()
        hasBlood = HasBloodProductData()
        hasLRS = HasLRSData()

        ' These four pairwise checks together allow at most one of the five component categories.
        ' Solution excludes all the others, hyperal excludes lipids, blood and LRS, lipids
        ' excludes blood and LRS, and blood excludes LRS.
        If hasSolution = True Then
            If hasHyperal = True OrElse hasLipids = True OrElse hasBlood = True OrElse hasLRS = True Then
                errorMessage = "No other data can be entered if solution data is entered."
                Return False
            End If
        End If

        If hasHyperal = True Then
            If hasLipids = True OrElse hasBlood = True OrElse hasLRS = True Then
                errorMessage = "No other data can be entered if hyperal data is entered."
                Return False
            End If
        End If

        If hasLipids = True Then
            If hasBlood = True OrElse hasLRS = True Then
                errorMessage = "No other data can be entered if lipids data is entered."
                Return False
            End If
        End If

        ' Reached only when no earlier category rule applied, so the only pair left to check is
        ' blood with LRS.
        If hasBlood = True AndAlso hasLRS = True Then
            errorMessage = "No other data can be entered if blood products data is entered."
            Return False
        End If

        ' Requiring a bag volume whenever protein is entered, along with the nonzero bag volume
        ' rule below, keeps the protein per ml division in FormatComponentText from dividing by a
        ' missing or zero volume.
        If FieldIsNull("HyperalProteinGrams") = False And FieldIsNull("HyperalBagVolume") Then
            errorMessage = "If protein is entered then the hyperal bag volume must be entered."
            Return False
        End If

        ' Heparin alone is rejected; any one of bag volume, protein or dextrose percentage is
        ' enough to accept it.
        If FieldIsNull("HyperalHeparin") = False AndAlso FieldIsNull("HyperalBagVolume") AndAlso FieldIsNull("HyperalProteinGrams") AndAlso FieldIsNull("HyperalDextrosePct") Then
            errorMessage = "If Heparin is entered then either the hyperal bag volume, hyperal protein or a hyperal dextrose percentage must be entered."
            Return False
        End If

        If FieldIsNull("BloodProduct") = False AndAlso FieldIsNull("BloodUnitNumber") Then
            errorMessage = "If a blood product is entered then the unit number must be entered."
            Return False
        End If

        ' Each additive is checked in both directions, so an amount without a unit and a unit
        ' without an amount are each rejected with their own message.
        If FieldIsNull("NaCL") = False AndAlso FieldIsNull("NaCLUnit") Then
            errorMessage = "If NaCL is entered then a unit of measure must be entered."
            Return False
        End If

        If FieldIsNull("NaCLUnit") = False AndAlso FieldIsNull("NaCL") Then
            errorMessage = "If an NaCL unit of measure is entered then a concentration must be entered."
            Return False
        End If

        If FieldIsNull("KCL") = False AndAlso FieldIsNull("KCLUnit") Then
            errorMessage = "If KCl is entered then a unit of measure must be entered."
            Return False
        End If

        If FieldIsNull("KCLUnit") = False AndAlso FieldIsNull("KCL") Then
            errorMessage = "If a KCl unit of measure is entered then a concentration must be entered."
            Return False
        End If

        If FieldIsNull("CalciumGluconate") = False AndAlso FieldIsNull("CalciumGluconateUnit") Then
            errorMessage = "If Calcium Gluconate is entered then a unit of measure must be entered."
            Return False
        End If

        If FieldIsNull("CalciumGluconateUnit") = False AndAlso FieldIsNull("CalciumGluconate") Then
            errorMessage = "If an Calcium Gluconate unit of measure is entered then a concentration must be entered."
            Return False
        End If

        If FieldIsNull("KAcetate") = False AndAlso FieldIsNull("KAcetateUnit") Then
            errorMessage = "If K Acetate is entered then a unit of measure must be entered."
            Return False
        End If

        If FieldIsNull("KAcetateUnit") = False AndAlso FieldIsNull("KAcetate") Then
            errorMessage = "If a K Acetate unit of measure is entered then a concentration must be entered."
            Return False
        End If

        If FieldIsNull("NaAcetate") = False AndAlso FieldIsNull("NaAcetateUnit") Then
            errorMessage = "If Na Acetate is entered then a unit of measure must be entered."
            Return False
        End If

        If FieldIsNull("NaAcetateUnit") = False AndAlso FieldIsNull("NaAcetate") Then
            errorMessage = "If an Na Acetate unit of measure is entered then a concentration must be entered."
            Return False
        End If

        If FieldIsNull("MedicationConcentration") = False AndAlso FieldIsNull("MedicationConcentrationUOM") Then
            errorMessage = "If a Medication Concentration is entered then a unit of measure must be entered."
            Return False
        End If

        If FieldIsNull("MedicationConcentrationUOM") = False AndAlso FieldIsNull("MedicationConcentration") Then
            errorMessage = "If a Medication unit of measure is entered then a concentration must be entered."
            Return False
        End If

        ' An entered bag volume that reads as 0 through FieldInt is rejected, even though a null
        ' bag volume passes this rule.
        If FieldIsNull("HyperalBagVolume") = False AndAlso FieldInt("HyperalBagVolume") = 0 Then
            errorMessage = "Hyperal bag volume cannot be zero."
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Each Has*Data helper passes the raw DrEntry row to modIVsFunctions, so the result follows
    ''' the unsaved values on the row.
    ''' </summary>
    Friend Function HasSolutionData() As Boolean
        Return modIVsFunctions.SolutionDataPresentBool(DrEntry)
    End Function

    Friend Function HasHyperalData() As Boolean
        Return modIVsFunctions.HyperalDataPresentBool(DrEntry)
    End Function

    Friend Function HasLipidData() As Boolean
        Return modIVsFunctions.LipidDataPresentBool(DrEntry)
    End Function

    Friend Function HasBloodProductData() As Boolean
        Return modIVsFunctions.BloodDataPresentBool(DrEntry)
    End Function

    Friend Function HasLRSData() As Boolean
        Return modIVsFunctions.RingersSolutionPresentBool(DrEntry)
    End Function

    ''' <summary>
    ''' Builds a one-line summary by adding pieces in a fixed order: solution additives, hyperal,
    ''' lipids, blood product, LRS, then medication names. Pieces are separated by runs of trailing
    ''' spaces, and no category is left out here even if several are filled.
    ''' </summary>
    Public Function FormatComponentText() As String
        Dim text As String = ""
        If HasSolutionData() Then
            If FieldIsNull("SolutionDextrosePct") = False Then text = text & "D " & FieldDouble("SolutionDextrosePct").ToStrISODecimalPlaces(-1, "NrsIVs", "SolutionDextrosePct") & "%   "
            If FieldStr("NormalSaline").Trim <> "" Then text = text & FieldStr("NormalSaline") & " NS    "
            If FieldIsNull("NaCL") = False Then text = text & "NaCL " & FieldDouble("NaCL").ToStrISODecimalPlaces(-1, "NrsIVs", "NaCL") & " " & FieldStr("NaCLUnit") & "    "
            If FieldIsNull("KCL") = False Then text = text & "KCL " & FieldDouble("KCL").ToStrISODecimalPlaces(-1, "NrsIVs", "KCL") & " " & FieldStr("KCLUnit") & "    "
            If FieldIsNull("Heparin") = False Then text = text & "Heparin " & FieldDouble("Heparin").ToStrISODecimalPlaces(-1, "NrsIVs", "Heparin") & " units/ml   "
            If FieldIsNull("CalciumGluconate") = False Then text = text & "Calc Gl " & FieldDouble("CalciumGluconate").ToStrISODecimalPlaces(-1, "NrsIVs", "CalciumGluconate") & " " & FieldStr("CalciumGluconateUnit") & "   "
            If FieldIsNull("KAcetate") = False Then text = text & "K Acetate " & FieldDouble("KAcetate").ToStrISODecimalPlaces(-1, "NrsIVs", "KAcetate") & " " & FieldStr("KAcetateUnit") & "   "
            If FieldIsNull("NaAcetate") = False Then text = text & "Na Acetate " & FieldDouble("NaAcetate").ToStrISODecimalPlaces(-1, "NrsIVs", "NaAcetate") & " " & FieldStr("NaAcetateUnit") & "   "
            If FieldIsNull("MedicationConcentration") = False Then
                text = text & " Med Cnctrtn " & FieldDouble("MedicationConcentration").ToStrISODecimalPlaces(-1, "NrsIVs", "MedicationConcentration")
                If FieldIsNull("MedicationConcentrationUOM") = False Then text = text & " " & FieldStr("MedicationConcentrationUOM") & "  "
            End If
        End If

        'Hyperal IV
        If HasHyperalData() Then
            If FieldIsNull("HyperalDextrosePct") = False Then text = text & "D " & FieldDouble("HyperalDextrosePct").ToStrISODecimalPlaces(-1, "NrsIVs", "HyperalDextrosePct") & "%   "
            If FieldIsNull("HyperalProteinGrams") = False Then
                ' Protein is shown per ml, as grams divided by bag volume and rounded to four
                ' places away from zero; for example, 2 g in a 3 ml bag gives 0.6667. The
                ' validation rules above require a nonzero bag volume when protein is entered.
                Dim protein As Double = Math.Round(FieldDouble("HyperalProteinGrams") / FieldDouble("HyperalBagVolume"), 4, MidpointRounding.AwayFromZero)
                text = text & "Protein " & protein.ToStrISODecimalPlaces(4, Nothing, Nothing) & " g/ml    "
            End If
            If FieldBool("EarlyHyperal") Then text = text & " early hyperal    "
            If FieldIsNull("HyperalHeparin") = False Then text = text & "Heparin " & FieldDouble("HyperalHeparin").ToStrISODecimalPlaces(-1, "NrsIVs", "HyperalHeparin") & " units/ml"
            ' The prefix goes in front of all text built so far, including any solution pieces,
            ' and only when that text is not blank.
            If Trim(text) <> "" Then text = "Hyperal: " & text
        End If

        If HasLipidData() AndAlso FieldIsNull("LipidsID") = False Then
            ' The lipid shown is the Description column of the code row looked up by LipidsID.
            Dim lipids As String = GenericADO.DbStr(NursingFlowsheetCodes.GetLipid(FieldStr("LipidsID")).Item("Description"))
            text = text & "Lipids " & lipids
        End If

        If HasBloodProductData() Then
            If FieldStr("BloodProduct") <> "" Then text = text & FieldStr("BloodProduct") & "    "
            If FieldStr("BloodUnitNumber") <> "" Then text = text & "#" & FieldStr("BloodUnitNumber") & "    "
            If FieldIsNull("Albumin") = False Then text = text & "Albumin " & FieldDouble("Albumin").ToStrISODecimalPlaces(-1, "NrsIVs", "Albumin") & "%    "
        End If

        If HasLRSData() Then
            text = text & "Lactated Ringer's Solution "
        End If

        ' MedicationGivenIDs is a comma-separated list of IDs whose medicine names are looked up
        ' and added to the text.
        If String.IsNullOrWhiteSpace(FieldStr("MedicationGivenIDs")) = False Then
            Dim MedDT As DataTable = Nothing
            Dim sqlMed As String = ""

            ' A setting of "brand" in any letter case selects the brand name column; any other
            ' value selects the generic name.
            Dim medDisplay As String = NNMConfig.NNMConfigItem("MedicationDisplayType")

            If medDisplay.ToLower = "brand" Then
                sqlMed = " SELECT MedName AS MedicineName "
            Else
                sqlMed = " SELECT GenericName AS MedicineName "
            End If

            Dim medIDs As New List(Of String)
            ' Only entries that parse as integers are kept, and they are rebuilt from the parsed
            ' number, so "12, x ,7" gives 12 and 7.
            For Each medIDText As String In FieldStr("MedicationGivenIDs").Split(","c)
                Dim medID As Integer
                If Integer.TryParse(medIDText.Trim, medID) Then medIDs.Add(medID.ToString)
            Next
            ' When no ID parses, the list becomes IN (NULL), which keeps the query valid and
            ' matches no rows.
            If medIDs.Count = 0 Then medIDs.Add("NULL")

            sqlMed = sqlMed & " FROM ListInfantMedicationsOrdered " & _
                             " WHERE OrgID = " & GenericADO.SQLStr(FieldStr("OrgID")) & _
                             " and MedicationGivenID in (" & String.Join(",", medIDs) & ") ORDER BY OrderedDate desc, MedicineName asc"

            ' Rows come back newest order first and then by name, and the names are joined in that
            ' order.
            ICLADO.CreateAndFillDt(sqlMed, MedDT, Nothing)
            Dim listMedString As String = ""
            For Each dr As DataRow In MedDT.Rows
                listMedString = CCM(listMedString, GenericADO.DbStr(dr.Item("MedicineName")), ", ")
            Next
            ' The medication list is added only when at least one name was found.
            If listMedString <> "" Then
                text = CC(text, listMedString)
            End If
        End If

        Return text
    End Function

End Class

End Namespace
