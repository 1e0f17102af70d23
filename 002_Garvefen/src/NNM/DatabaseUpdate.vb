' Brings the NNM database up to the code's revision and supplies the settings definition behind a
' database-driven configuration form. CheckUpdateDB compares the stored revision with the code's
' revision and stops when the database is newer or already current. Otherwise it opens a history
' record, seeds the clinical data menu if that table is empty, raises the stored revision and logs
' the case. ConvertNumericFieldToDecimal alters a column to decimal(19,5), repairs rows that block
' the change and retries. NNMConfigDefinition's value-changed callbacks read controls on the form
' held in frm, so they can work only while ShowFrm's dialog is open.
Imports Garvefen.Flowsheet
Imports System.Collections
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Namespace NNM
Partial Public Class NNMUpdate

    ''' <summary>
    ''' Brings the database up to the code's revision (the "NNM" row of VersionMatrix) and records the run
    ''' in DatabaseUpdateHistory. A database newer than the code, or a failed step, sets UpdateProblem
    ''' and returns False, and the program quits.
    ''' </summary>
    Public Shared Function CheckUpdateDB(ByVal currentCodeVersion As Integer) As Boolean
        Const AppName As String = "NNM"
        Try
            Dim DBRevision As Integer
            ' A failed read is turned into an exception so that the Catch below handles it:
            ' UpdateProblem is set and False is returned.
            If Not ICLADO.GetDBRevision(AppName, DBRevision) Then Throw New Exception("Could not read the NNM revision from the VersionMatrix table.")
            ' This check returns before any history row or revision change is written.
            If DBRevision > currentCodeVersion Then
                MsgBox("This version of NNM is older than the database it connects to (revision " & DBRevision & ").  Please upgrade NNM to the newest version.", MsgBoxStyle.OkOnly, "Database Upgrade")
                UpdateProblem = True
                Return False
            End If
            ' Only an older database reaches the steps below. For example, database 40 with code
            ' 42 continues, while 42 with 42 returns True with no history row.
            If DBRevision = currentCodeVersion Then Return True

            ' The returned ID is used at the end only when it is positive. The history row is
            ' started with the revision the database had before this run.
            Dim UpdateID As Integer = GenericADO.DbUpdateHistoryStart(ICLADO.GetConnection, AppName, DBRevision, DBNull.Value, DBNull.Value, DBNull.Value)
            ' The clinical data menu items are created once, while the table is still empty.
            If DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM ClinicalDataMenu", Nothing, True)) = 0 Then PopulateClinicalDataMenuItems()
            ' The stored revision is raised only after menu seeding has finished. If seeding
            ' throws, the old revision stays, so the next start takes the same path again.
            ICLADO.UpdateVersionMatrix(AppName, currentCodeVersion)
            ' An UpdateID of zero or less skips the log case but still returns True.
            If UpdateID > 0 Then GenericADO.DbUpdateHistoryLogCase(ICLADO.GetConnection, UpdateID, currentCodeVersion)
            Return True
        Catch ex As Exception
            ' Every failure above ends here, including the exception thrown when the revision
            ' cannot be read.
            UpdateProblem = True
            GenericErrorPrompt(ex, "The database upgrade did not finish.", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Retries the ALTER until it succeeds. After a failure it repairs oversized values or rounds
    ''' long values, then loops back. decimal(19,5) holds 19 digits with 5 after the point, so the
    ''' integer part can have at most 14 digits, which is the 99999999999999 limit used in the scan.
    ''' </summary>
    Private Shared Sub ConvertNumericFieldToDecimal(ByVal TableName As String, ByVal FieldName As String, ByVal Caption As String)

        Dim Success As Boolean = False
        ' Holds the table.field that failed on the previous pass, so each column gets exactly one
        ' repair attempt before the routine gives up.
        Dim PreviousFailedTable As String = ""
        ' The loop ends only when the ALTER succeeds or when the exception below is thrown from
        ' the Catch, which leaves this sub.
        Do Until Success
            Try
                ICLADO.ExecNonQuery("ALTER TABLE " & TableName & " ALTER COLUMN " & FieldName & " decimal(19,5)", True, "")
                Success = True

            Catch ex As Exception
                ' Trace: the first failure on T.F stores "T.F", repairs and retries. If the ALTER
                ' fails again, the names match, the message is shown and the exception propagates
                ' to the caller.
                If PreviousFailedTable = TableName & "." & FieldName Then
                    MsgBox("Update cannot continue.  There is a problem converting: " & PreviousFailedTable & " to decimal.", MsgBoxStyle.OkOnly, "Error Converting")
                    Throw New Exception("Update cannot continue.  There is a problem converting: " & PreviousFailedTable & " to decimal.")
                End If
                PreviousFailedTable = TableName & "." & FieldName
                'something failed, find all data that is too large for the column (> 99999999999999) and ask the user what to modify it to
                Dim SQL As String = "SELECT * FROM " & TableName & " WHERE " & FieldName & " > 99999999999999"
                Dim dt As DataTable = Nothing
                Dim da As Common.DbDataAdapter = Nothing
                Dim PreviousCommandTimeout As Integer = GlobalCommandTimeout
                ' The scan over the whole table runs with a 600-second command timeout. The
                ' previous value is put back after the repair.
                GlobalCommandTimeout = 600
                ' The adapter is built for updates, so edits made to rows of dt can be written
                ' back by da.Update below.
                ICLADO.CreateDaAndFillDs(da, SQL, DaCommands.dacUpdate, True, dt, Nothing, False)
                For Each row As DataRow In dt.Rows
                    ' Rows with these two OrgID values get 99 without asking the user, and each
                    ' one is logged as a truncation. All other rows go to a dialog, one per row.
                    If DbStr(row("OrgID")) = "RSH" OrElse DbStr(row("OrgID")) = "UCH" Then
                        row(FieldName) = 99
                        Flowsheet.FlowsheetBuilder.LogUpdateEvents("TruncateNumber", "A number could not be rounded and was truncated in " & TableName & "." & FieldName)
                    Else
                        ' The dialog receives the DataRow itself and the field name, so whatever
                        ' the row holds when it closes is what da.Update saves.
                        Using frm As New frmPromptUserChangeValueForUpgrade(DbInt(row("PatientID")), TableName, Caption, row, FieldName)
                            frm.ShowDialog()
                        End Using
                    End If

                Next
                ' All changed rows are saved before the loop retries the ALTER.
                da.Update(dt)
                ' Rounding runs only when no value exceeded the limit. The log entry is written
                ' once, before the UPDATE, however many rows it changes. Rows whose text form is
                ' longer than 7 characters are rounded to 5 places; for example, 123.4567891
                ' becomes 123.45679.
                If dt.Rows.Count = 0 Then
                    'all values were successfully converted, now round where needed
                    Flowsheet.FlowsheetBuilder.LogUpdateEvents("RoundNumber", "A number was rounded to 5 digits in " & TableName & "." & FieldName)
                    ICLADO.ExecNonQuery("UPDATE " & TableName & " set " & FieldName & " = round(" & FieldName & ", 5) where " & _
                                        " len(convert(varchar(10),(" & FieldName & ")) ) > 7", "")
                End If
                GlobalCommandTimeout = PreviousCommandTimeout

            End Try

        Loop

    End Sub

    ''' <summary>
    ''' Called from CheckUpdateDB only while ClinicalDataMenu has no rows. One
    ''' mstClinicalDataMenuItem bound to that table creates each item and commits it immediately, so
    ''' a failure partway leaves the earlier items committed. In the fifth, sixth and seventh
    ''' arguments, each item has a running number in at most one of the three and -1 in the others:
    ''' 1 to 21, 1 to 18 and 1 to 6 respectively.
    ''' </summary>
    Private Shared Sub PopulateClinicalDataMenuItems()
        Dim newMenuCommands As New mstClinicalDataMenuItem("SELECT * FROM ClinicalDataMenu", ICLADO.GetConnection)
        newMenuCommands.CreateMenuItem("frmBili", "Bili", False, False, -1, 1, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmBloodGas", "Blood Gas", False, False, -1, 2, -1, 6, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNeoProfile", "Neo Profile (lytes, glucose, etc)", False, False, -1, 3, -1, 8, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmLFT", "Liver Function Test", False, True, -1, 4, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("Separator", "-", True, False, -1, 5, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmCBC", "CBC", False, False, -1, 6, -1, 7, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmBloodCulture", "Blood Culture", False, False, -1, 7, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmTrachCulture", "Tracheal Aspirate Culture", False, False, -1, 8, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmSpinalCulture", "Spinal Fluid Culture", False, False, -1, 9, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmUrineCulture", "Urine Culture", False, False, -1, 10, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("Separator", "-", True, False, -1, 11, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmMedLevel", "Medication Level", False, False, -1, 12, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmInfantBloodScreen", "State Blood Screen", False, True, -1, 13, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmDrugScreen", "Toxicology", False, False, -1, 14, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmUrinalysis", "Urinalysis", False, False, -1, 15, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("Separator", "-", True, False, -1, 16, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmSpecialExam", "Special Lab/Exam", False, True, -1, 17, -1, -1, -1, True, True, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmBloodDraws", "Blood Draw", False, False, -1, 18, -1, -1, -1, True, True, False, True, True, False).Commit()
        ' The same form name can appear more than once: frmSpecialExam is created three times,
        ' with different captions and numbering.
        newMenuCommands.CreateMenuItem("frmNNMEyeExams", "Eye Exam", False, True, -1, -1, 1, -1, -1, True, False, True, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmHearingTest", "Hearing Test", False, True, -1, -1, 2, -1, -1, True, False, True, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmSpecialExam", "X-Ray", False, True, -1, -1, 3, -1, -1, True, False, True, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmHeadUltrasound", "Head Ultrasound", False, True, -1, -1, 4, -1, -1, True, False, True, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNNMCTScans", "Head CT/MRI", False, True, -1, -1, 5, -1, -1, True, False, True, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmSpecialExam", "Special Lab/Exam", False, True, -1, -1, 6, -1, -1, True, False, True, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNNMDemographicsOBHistory", "Demographics / OBhx", True, False, 1, -1, -1, -1, 4, True, False, False, True, False, False).Commit()
        newMenuCommands.CreateMenuItem("ExamsSubmenu", "Diagnostic Exams", True, False, 3, -1, -1, -1, -1, True, False, False, False, False, False).Commit()
        newMenuCommands.CreateMenuItem("LabsSubmenu", "Labs", True, False, 2, -1, -1, -1, -1, True, False, False, False, False, False).Commit()
        newMenuCommands.CreateMenuItem("frmNNMNrsWeight", "Weight", False, True, 4, -1, -1, -1, -1, True, False, False, True, True, True).Commit()
        newMenuCommands.CreateMenuItem("frmBMI", "BMI", False, True, 5, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNNMFluidTargets", "Fluid Targets", False, False, 6, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmPhysicalExam", "Physical Exam", False, False, 7, -1, -1, 3, 2, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNNMInfantMedications", "Medications Ordered", False, True, 8, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNNMMedAllergy", "Medication Allergies", False, False, 9, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("Garvefen.Flowsheet.frmRespiratoryTherapy", "O2 Therapy", False, True, 10, -1, -1, -1, -1, True, False, False, True, False, False).Commit()
        newMenuCommands.CreateMenuItem("frmImmunizations2", "Immunizations", False, True, 11, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmGeneralComments", "General Comments", False, False, 12, -1, -1, 4, 1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNNMInfantDiagnoses", "Diagnoses", False, True, 13, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNNMInfantProcedures", "Procedures", False, True, 14, -1, -1, 2, 3, True, False, False, True, True, True).Commit()
        newMenuCommands.CreateMenuItem("frmAdmitHistoryText", "Admit History Text", False, False, 15, -1, -1, -1, 5, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmInfantReferrals", "Discharge Referrals", False, True, 16, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmDischargeInformation", "Other Discharge Information", False, False, 17, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("GeneralTasksSubmenu", "General Tasks", True, False, 18, -1, -1, -1, -1, True, False, False, False, False, False).Commit()
        newMenuCommands.CreateMenuItem("FamilyHealthHistory", "Family Health History", True, False, 19, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmInfantImages", "Images", False, False, 20, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmConsultComments", "Consults", False, False, 21, -1, -1, -1, -1, True, False, False, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("Garvefen.NNM.EventFlowsheet.frmEventFlowsheetPicker", "Start Event Flowsheet", True, False, -1, -1, -1, -1, 6, True, False, False, True, False, False).Commit()
        newMenuCommands.CreateMenuItem("TaskView", "View", True, False, -1, -1, -1, -1, -1, False, False, False, False, False, False).Commit() 'not a form to show...
        newMenuCommands.CreateMenuItem("TaskMaintain", "Maintain", True, False, -1, -1, -1, -1, -1, False, False, False, False, False, False).Commit() 'not a form to show...
        newMenuCommands.CreateMenuItem("frmQuickView", "Quick View", False, False, -1, -1, -1, 1, -1, True, True, True, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmNutritionCalculations", "Nutrition Calculator", True, False, -1, -1, -1, -1, -1, True, True, True, True, True, False).Commit()
        newMenuCommands.CreateMenuItem("frmScoringSummaryFlowsheet", "General Tasks", True, False, -1, -1, -1, 5, -1, False, False, False, False, True, False).Commit()


    End Sub
End Class

''' <summary>
''' A settings collection for the NNM application over the Settings table. The Validate and Value
''' Changed methods take a ConfigItem and report back through their return value, a failMsg argument
''' or the controls on frm.
''' </summary>
Public Class NNMConfigDefinition
    Inherits ConfigCollectionModelset
    ''' <summary>
    ''' Set only by ShowFrm and cleared once the dialog closes. Callbacks that read frm's controls
    ''' need it to be set.
    ''' </summary>
    Private frm As frmConfigFromDB


    Public Sub New()
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, "Settings", "Setting", "CurrentValue", "Attributes")
        ' The user ID is taken from CurrentUser, so CurrentUser must be set before this object is
        ' built.
        mst.SetUserID(CurrentUser.MedicalStaffID)
    End Sub


    Protected Overloads Overrides Sub InitializeDefinition()


        MsgBox("THIS CLASS (NNMConfigDefinition) IS NOT COMPLETE!  DO NOT TRUST ANY LINES OF CODE AS ACCURATE!", MsgBoxStyle.OkOnly, "UNCOMPLETE CODE")
        Throw New NotImplementedException("THIS CLASS (NNMConfigDefinition) IS NOT COMPLETE!")
    End Sub

    Public Sub ShowFrm()
        ' The form receives this definition and is shown modally. Callbacks fire while ShowDialog
        ' is running, which is the window in which frm is not Nothing.
        frm = New frmConfigFromDB(Me)
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub


#Region "Callback Methods"


    ''' <summary>
    ''' Forwards to the base Commit and returns its result unchanged.
    ''' </summary>
    Public Overloads Function Commit() As Boolean
        Return MyBase.Commit()

    End Function


#Region "Validate"

    ''' <summary>
    ''' Only the value "Generic" is checked, and every other value passes. The check fails when at
    ''' least one MedicationCodes row has a null or empty GenericName. failMsg is assigned only on
    ''' failure.
    ''' </summary>
    Public Function ValidateMedicationDisplayType(ByVal configItem As ConfigItem, ByRef failMsg As String) As Boolean
        If configItem.ValueStr = "Generic" Then

            Dim dt As DataTable = Nothing
            GenericADO.CreateAndFillDt(Connection, "SELECT COUNT(*) as numEntries from MedicationCodes WHERE GenericName IS NULL OR GenericName = ''", dt, Nothing)
            If DbInt(dt.Rows(0)(0)) > 0 Then
                failMsg = "There are medications on the system without generic names.  You can find these medications by opening the Find Medication Screen and clicking the checkbox ""No Generic Name.""  To switch to using generic names ALL medications must first have a generic name entered for them."
                Return False
            End If
        End If
        Return True
    End Function

#End Region

#Region "Value Changed"

    Public Sub RangeCheckingValueChanged(ByVal configItem As ConfigItem)
        'nothing to see here

    End Sub

    Public Sub GrowthChartRefValueChanged(ByVal configItem As ConfigItem)
        ' Searches frm's entire control tree. Index 0 throws if no control has this name.
        Dim ctl As Control = frm.Controls.Find("GrowthChartUnkSex", True)(0)
        ' The comparison ignores case, so "UserDef" also disables the unknown-sex control.
        If configItem.ValueStr.ToLower = "userdef" Then
            ctl.Enabled = False
        Else
            ctl.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the physician and nurse ID settings. It shows the staff member's name in the label
    ''' named lblName, or clears the label when the value is null or no MedicalStaff row matches
    ''' both the ID and staffCat.
    ''' </summary>
    Public Sub HandleIDLabelValueChanged(ByVal configItem As ConfigItem, ByVal lblName As String, ByVal staffCat As String, ByVal notFoundMsg As String)


        Dim lbl As ISOLabel = frm.Controls.Find(lblName, True)(0)
        If configItem.IsNull Then
            lbl.Text = ""
        Else
            Dim dt As DataTable = Nothing
            Dim SQL As String = "SELECT FirstName, MiddleName, LastName, MedicalGroupID, Active from MedicalStaff " & _
            "WHERE MedicalStaffID = " & SQLStr(configItem.ValueStr) & " AND StaffCategory = " & SQLStr(staffCat)
            GenericADO.CreateAndFillDt(Connection, SQL, dt)
            If dt.Rows.Count = 0 Then
                lbl.Text = ""
                ' While frm is still building its panel, an unmatched ID only clears the label,
                ' with no message and no focus change.
                If frm.BuildingPanel = False Then
                    MsgBox(notFoundMsg, MsgBoxStyle.OkOnly, "Error Message")
                    frm.CtlManager.FocusCtl(configItem.SettingName)
                End If
            Else
                Dim dr As DataRow = dt.Rows(0)
                Dim MiddleName As String = DbStr(dr("MiddleName"))
                ' The middle name is wrapped in spaces only when present. "Ann", "", "Lee" gives
                ' "Ann Lee", and "Ann", "B", "Lee" gives "Ann B Lee".
                If String.IsNullOrEmpty(MiddleName) Then
                    MiddleName = " "
                Else
                    MiddleName = " " & MiddleName & " "
                End If
                lbl.Text = DbStr(dr("FirstName")) & MiddleName & DbStr(dr("LastName"))

            End If
        End If
    End Sub


    Public Sub UnknownPhysicianIDValueChanged(ByVal configItem As ConfigItem)
        ' The lookup is limited to StaffCategory "D", and the label updated is
        ' UnknownPhysicianIDLabel.
        HandleIDLabelValueChanged(configItem, "UnknownPhysicianIDLabel", "D", "You must enter a valid physician id or no value at all.")
    End Sub

    Public Sub LookUpUnknownPhysicianID(ByVal sender As Object, ByVal SettingName As String)
        If MsgBox("TODO: Implement this. Hit OK to set to unk", MsgBoxStyle.OkCancel, "TODO") = MsgBoxResult.Ok Then
            Dim txt As ISOTextBox = CType(sender, Control).FindForm.Controls.Find("UnknownPhysicianID", True)(0)
            txt.Text = "unk"
        End If
    End Sub

    Public Sub DefaultDischargeRNIDValueChanged(ByVal configItem As ConfigItem)
        ' The same routine as above, but limited to StaffCategory "N" and updating
        ' DefaultDischargeRNIDLabel.
        HandleIDLabelValueChanged(configItem, "DefaultDischargeRNIDLabel", "N", "You must enter a valid nurse id or no value at all.")
    End Sub

    Public Sub LookUpDefaultDischargeRNID(ByVal sender As Object, ByVal SettingName As String)
        If MsgBox("TODO: Implement this. Hit OK to set to mnurse", MsgBoxStyle.OkCancel, "TODO") = MsgBoxResult.Ok Then
            Dim txt As ISOTextBox = CType(sender, Control).FindForm.Controls.Find("DefaultDischargeRNID", True)(0)
            txt.Text = "mnurse"
        End If
    End Sub

#End Region

#End Region



End Class

End Namespace
