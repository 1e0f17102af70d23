Imports System.Data.Common

Namespace NNM

''' <summary>
''' The entry screens that the clinical data menu rows name and ClinicalDataMenu.CallFormByName
''' creates with (NNMInfant, working date and time), each in its plainest form: the standard exam
''' screen over the form's modelset, with a text box (a number box for a number column) for every
''' column of the entry that is not a key, the date and time, or the audit columns.
''' </summary>
Public Class frmNNMClinicalEntry
    Inherits frmNNMStandardExam

    ''' <summary>
    ''' Column names are matched here in lower case, since the loop below lowers each name before
    ''' the lookup. These columns get no box, and neither do primary keys, auto-increment columns or
    ''' the date and time fields.
    ''' </summary>
    Private Shared ReadOnly NotShown As String() = {"orgid", "patientid", "admitid", "updatedby", "updatedon", "revised", "revision", "rowguid"}
    ''' <summary>
    ''' A column of one of these types is passed on as a whole number, so its box gets no decimal
    ''' places when the column description does not set them.
    ''' </summary>
    Private Shared ReadOnly IntegerTypes As Type() = {GetType(Byte), GetType(Short), GetType(Integer), GetType(Long)}
    ''' <summary>
    ''' Integer types plus Single, Double and Decimal. A column of any of these gets a number box;
    ''' every other type, Date and String included, gets a plain text box.
    ''' </summary>
    Private Shared ReadOnly NumberTypes As Type() = IntegerTypes.Concat({GetType(Single), GetType(Double), GetType(Decimal)}).ToArray()
    ''' <summary>
    ''' A FlowLayoutPanel lays the label and box pairs out left to right and wraps them. With
    ''' 120-wide controls and their margins in 780 pixels, about three pairs fit on a row, and more
    ''' rows than 170 pixels of height scroll.
    ''' </summary>
    Friend ReadOnly pnlFields As New FlowLayoutPanel

    ''' <summary>
    ''' An empty DateField or TimeField adds no strategy for it. Because no column name equals an
    ''' empty string, it also keeps no column out of the boxes.
    ''' </summary>
    Public Sub New(ByVal Exams As mstPTDataBase, ByVal PermissionID As String, ByVal WorkingDateTime As Date, ByVal Caption As String, _
                   Optional ByVal DateField As String = "DataDate", Optional ByVal TimeField As String = "DataTime")
        MyBase.New(Exams, PermissionID, WorkingDateTime)
        ' The loop below reads the columns and primary key of Exams.DataView.Table, so the
        ' modelset is filled before it runs.
        Exams.Fill()
        Me.Text = Caption
        lblHeader.Text = Caption
        pnlFields.Location = New Point(20, 130)
        pnlFields.Size = New Size(780, 170)
        pnlFields.AutoScroll = True
        Me.Controls.Add(pnlFields)

        ' Key names are lowered so that the test in the loop ignores case, the same as for
        ' NotShown.
        Dim keys As New List(Of String)
        For Each col As DataColumn In Exams.DataView.Table.PrimaryKey
            keys.Add(col.ColumnName.ToLower)
        Next
        ' Strategies are added in this order: date, time, audit labels, then one per shown column
        ' in the table's column order. That is also the order in which the boxes appear in the
        ' panel.
        With CtlManager
            If DateField <> "" Then .AddCtlStrategy(New CtlStrategyDate(DateField, dtDate))
            If TimeField <> "" Then .AddCtlStrategy(New CtlStrategyTime(TimeField, tmStartTime))
            ' The audit columns get their labels only where the table has them. NotShown keeps
            ' them out of the box loop either way.
            If Exams.DataView.Table.Columns.Contains("UpdatedBy") Then .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            If Exams.DataView.Table.Columns.Contains("UpdatedOn") Then .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
            For Each col As DataColumn In Exams.DataView.Table.Columns
                Dim name As String = col.ColumnName
                ' For example, take a table with ID (the key), OrgID, DataDate, DataTime, Weight
                ' and UpdatedBy, using the default date and time fields. Only Weight gets a label
                ' and a box.
                If keys.Contains(name.ToLower) OrElse col.AutoIncrement OrElse NotShown.Contains(name.ToLower) _
                   OrElse String.Equals(name, DateField, StringComparison.OrdinalIgnoreCase) _
                   OrElse String.Equals(name, TimeField, StringComparison.OrdinalIgnoreCase) Then
                    Continue For
                End If
                ' The label shows the column name as it stands, right-aligned against its box.
                Dim lbl As New Label With {.Text = name, .Width = 120, .TextAlign = ContentAlignment.MiddleRight}
                pnlFields.Controls.Add(lbl)
                ' A Decimal column gets a number box with WholeNumber False, and an Integer column
                ' gets one with WholeNumber True. A Date column that is not the date field falls
                ' through to a text box.
                If NumberTypes.Contains(col.DataType) Then
                    ' Column names are unique within a table, so "txt" & name gives each box its
                    ' own name.
                    Dim num As New ISONumericTextBox With {.Name = "txt" & name, .Width = 120}
                    pnlFields.Controls.Add(num)
                    .AddCtlStrategy(New CtlStrategyEntryNumber(name, num, IntegerTypes.Contains(col.DataType)))
                Else
                    Dim txt As New ISOTextBox With {.Name = "txt" & name, .Width = 120}
                    pnlFields.Controls.Add(txt)
                    .AddCtlStrategy(New CtlStrategyEntryText(name, txt))
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' A text box over any column of the entry: the length limit is set for text columns only
    ''' (a number column's length of -1 would let nothing be typed).
    ''' </summary>
    Private Class CtlStrategyEntryText
        Inherits CtlStrategyTextBox
        Public Sub New(ByVal FieldName As String, ByVal Ctl As ISOTextBox)
            MyBase.New(FieldName, Ctl)
        End Sub
        ''' <summary>
        ''' A text column has a positive length and takes the base limit. A length of zero or less
        ''' leaves the box's limit as it is.
        ''' </summary>
        Protected Overrides Sub SetMaxLength()
            If Entity.FieldMaxLen(FieldName) > 0 Then MyBase.SetMaxLength()
        End Sub
    End Class

    ''' <summary>
    ''' A number box over a number column of the entry (letters are refused as typed): its decimal
    ''' places come from the column description where one gives them, else none for a whole-number
    ''' column and two for the others.
    ''' </summary>
    Private Class CtlStrategyEntryNumber
        Inherits CtlStrategyNumericTextBox
        ''' <summary>
        ''' Kept only to choose the default decimal places when the column description gives none.
        ''' </summary>
        Private ReadOnly _wholeNumber As Boolean
        Public Sub New(ByVal FieldName As String, ByVal Ctl As ISONumericTextBox, ByVal WholeNumber As Boolean)
            MyBase.New(FieldName, Ctl)
            _wholeNumber = WholeNumber
        End Sub
        ''' <summary>
        ''' A NumDecimalPlaces in the column description wins, through the base method. Otherwise a
        ''' Decimal column with no description gets 2 places and an Integer column gets 0.
        ''' </summary>
        Protected Overrides Sub SetDecimalPlaces()
            Dim cd As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(Entity.TableName, FieldName)
            If cd IsNot Nothing AndAlso Not cd.FieldIsNull("NumDecimalPlaces") Then
                MyBase.SetDecimalPlaces()
            Else
                Ctl.DecimalPlaces = If(_wholeNumber, 0, 2)
            End If
        End Sub
    End Class

End Class

''' <summary>
''' The entries of one table for the infant, for the screens whose model has no modelset of its
''' own; Make builds each model from its seed.
''' </summary>
Public Class mstInfantEntries
    Inherits mstPTDataBase

    ''' <summary>
    ''' Builds the model for each row. It is supplied by the screen, because these tables have no
    ''' modelset of their own.
    ''' </summary>
    Private ReadOnly _make As Func(Of ModelDataSeed, mdlBase)

    ''' <summary>
    ''' OrgID and PatientID go into the query through SQLStr and SQLInt. TableName and OrderBy are
    ''' joined in as they stand, so OrderBy may be an expression: "OrderedDate + OrderedTime" sorts
    ''' by the two columns added together.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant, ByVal TableName As String, ByVal OrderBy As String, ByVal Make As Func(Of ModelDataSeed, mdlBase))
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        _make = Make
        Me.SelectQuery = "SELECT * FROM " & TableName & _
                         " WHERE OrgID = " & SQLStr(Infant.OrgID) & _
                         " AND PatientID = " & SQLInt(Infant.PatientID) & _
                         " ORDER BY " & OrderBy
    End Sub

    ''' <summary>
    ''' Called for each row read. The row is wrapped with the infant and the data adapter into a
    ''' seed, and the factory given to the constructor builds the model from it.
    ''' </summary>
    Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
        Return _make(New ModelDataSeed(Infant, DataAdapter, Dr))
    End Function
End Class

''' <summary>
''' Each screen below only chooses its modelset, permission ID and caption, and where needed its
''' date and time fields. Everything else comes from frmNNMClinicalEntry.
''' </summary>
Public Class frmBili
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstBili(Infant), "frmBili", WorkingDateTime, "Bili")
    End Sub
End Class

Public Class frmBloodGas
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstNNMNrsBloodGas(Infant), "frmBloodGas", WorkingDateTime, "Blood Gas")
    End Sub
End Class

Public Class frmLFT
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstLFTs(Infant), "frmLFT", WorkingDateTime, "Liver Function Test")
    End Sub
End Class

Public Class frmCBC
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstCBC(Infant), "frmCBC", WorkingDateTime, "CBC")
    End Sub
End Class

Public Class frmBloodCulture
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstBloodCulture(Infant), "frmBloodCulture", WorkingDateTime, "Blood Culture")
    End Sub
End Class

Public Class frmTrachCulture
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstTrachCulture(Infant), "frmTrachCulture", WorkingDateTime, "Trach Culture")
    End Sub
End Class

Public Class frmSpinalCulture
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstSpinalCulture(Infant), "frmSpinalCulture", WorkingDateTime, "Spinal Fluid Culture")
    End Sub
End Class

Public Class frmUrineCulture
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstUrineCulture(Infant), "frmUrineCulture", WorkingDateTime, "Urine Culture")
    End Sub
End Class

Public Class frmMedLevel
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstMedLevel(Infant), "frmMedLevel", WorkingDateTime, "Medication Level")
    End Sub
End Class

Public Class frmInfantBloodScreen
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        ' The blood screen dates its entries by SpecimanDate and SpecimanTime (spelled as in the
        ' table) instead of DataDate and DataTime.
        MyBase.New(New mstInfantBloodScreen(Infant), "frmInfantBloodScreen", WorkingDateTime, "State Blood Screen", "SpecimanDate", "SpecimanTime")
    End Sub
End Class

Public Class frmDrugScreen
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstDrugScreen(Infant), "frmDrugScreen", WorkingDateTime, "Drug Screen")
    End Sub
End Class

Public Class frmUrinalysis
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstUrinalysis(Infant), "frmUrinalysis", WorkingDateTime, "Urinalysis")
    End Sub
End Class

Public Class frmSpecialExam
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstSpecialExams(Infant), "frmSpecialExam", WorkingDateTime, "Special Exam")
    End Sub
End Class

Public Class frmNNMEyeExams
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstEyeExams(Infant), "frmEyeExam", WorkingDateTime, "Eye Exam")
    End Sub
End Class

Public Class frmHearingTest
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstHearingTest(Infant), "frmHearingTest", WorkingDateTime, "Hearing Test")
    End Sub
End Class

Public Class frmHeadUltrasound
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstHeadUltrasound(Infant), "frmHeadUltrasound", WorkingDateTime, "Head Ultrasound")
    End Sub
End Class

Public Class frmNNMCTScans
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstCTScans(Infant), "frmCTScan", WorkingDateTime, "CT Scan")
    End Sub
End Class

Public Class frmNNMFluidTargets
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstNNMFluidTargets(Infant), "frmFluidTargets", WorkingDateTime, "Fluid Targets")
    End Sub
End Class

Public Class frmNNMInfantMedications
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        ' Medications are ordered by OrderedDate + OrderedTime. Those two columns also take the
        ' date and time pickers, so they get no boxes.
        MyBase.New(New mstInfantEntries(Infant, "InfantMedications", "OrderedDate + OrderedTime", Function(s) New mdlNNMInfantMedication(s)), _
                   "frmInfantMedications", WorkingDateTime, "Medications", "OrderedDate", "OrderedTime")
    End Sub
End Class

Public Class frmNNMMedAllergy
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        ' The empty time field means there is no time picker. StartDate alone dates the entry and
        ' also orders the list.
        MyBase.New(New mstInfantEntries(Infant, "MedicationAllergies", "StartDate", Function(s) New mdlNNMMedAllergyEntry(s)), _
                   "MedicationAllergies", WorkingDateTime, "Medication Allergies", "StartDate", "")
    End Sub
End Class

Public Class frmImmunizations2
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstImmunizations(Infant), "frmImmunizations", WorkingDateTime, "Immunizations")
    End Sub
End Class

Public Class frmGeneralComments
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstGeneralComments(Infant), "frmGeneralComments", WorkingDateTime, "General Comments")
    End Sub
End Class

Public Class frmNNMInfantDiagnoses
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        ' The diagnosis model is handed the infant as well as the seed. The factory's lambda
        ' captures it from the constructor's parameter.
        MyBase.New(New mstInfantEntries(Infant, "InfantProblems", "DateIdentified", Function(s) New mdlNNMInfantDiagnosis(s, Infant)), _
                   "frmInfantProblems", WorkingDateTime, "Diagnoses", "DateIdentified", "TimeIdentified")
    End Sub
End Class

Public Class frmNNMInfantProcedures
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstNNMInfantProcedures(Infant), "frmInfantProcedures", WorkingDateTime, "Procedures", "DateStarted", "TimeStarted")
    End Sub

    ''' <summary>
    ''' New picks a procedure code and enters the procedure on the procedure entry screen; Edit
    ''' opens the shown procedure there.
    ''' </summary>
    Protected Overrides Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A cancelled dialog or an empty procedure code leaves the screen as it was, without
        ' opening the entry screen.
        Using find As New frmNNMProcedureFindID(False)
            If find.ShowDialog(Me) <> DialogResult.OK OrElse find.SelectedProcedureCodeID = "" Then Exit Sub
            ' Nothing as the procedure ID opens the entry screen for a new procedure of the picked
            ' code.
            ShowProcedureEntry(find.SelectedProcedureCodeID, Nothing)
        End Using
    End Sub

    Protected Overrides Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With no entry on screen there is nothing to edit.
        If CurrentExam Is Nothing Then Exit Sub
        ' The shown entry's code and ID open that same procedure for editing.
        ShowProcedureEntry(CurrentExam.FieldStr("ProcedureCodeID"), CurrentExam("InfantProcedureID"))
    End Sub

    Private Sub ShowProcedureEntry(ByVal ProcedureCodeID As String, ByVal InfantProcedureID As Object)
        Using frm As New frmNNMProcedureEntry(ProcedureCodeID, InfantProcedureID, Infant, WorkingDateTime)
            frm.ShowDialog(Me)
        End Using
        ' The entry screen may have added or changed rows, so the modelset is refilled before
        ' anything is shown.
        Exams.Fill()
        ' The screen moves to the last entry in the modelset's order, which need not be the one
        ' just edited. With no entries, MoveLast is skipped.
        If Exams.Count > 0 Then Exams.MoveLast()
        ' The entry is shown and the display mode reset only after the refill, so the screen
        ' reflects the reloaded rows.
        ShowCurrentExam()
        SetDisplayMode()
    End Sub
End Class

Public Class frmAdmitHistoryText
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        ' No date or time fields are named here, so the defaults DataDate and DataTime apply.
        MyBase.New(New mstInfantEntries(Infant, "AdmitData", "DataDate", Function(s) New mdlAdmitHistoryText(s)), _
                   "frmAdmitData", WorkingDateTime, "Admission History")
    End Sub
End Class

Public Class frmNNMNrsWeight
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        ' Weight entries are rows of the Vitals table, ordered by DataDate + DataTime.
        MyBase.New(New mstInfantEntries(Infant, "Vitals", "DataDate + DataTime", Function(s) New mdlNNMVitals(s)), _
                   "frmNrsWeight", WorkingDateTime, "Weight")
    End Sub
End Class

Public Class FrmBallardTool
    Inherits frmNNMClinicalEntry
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New MstBallardTool(Infant), "frmBallardTool", WorkingDateTime, "New Ballard Score")
    End Sub

    ''' <summary>
    ''' True when the entry on screen is the infant's latest Ballard entry.
    ''' </summary>
    Public ReadOnly Property OnMostRecentBallard As Boolean
        Get
            ' For example, with four entries, position 3 is the latest and gives True. With no
            ' entry on screen the result is False.
            Return CurrentExam IsNot Nothing AndAlso Exams.AbsolutePosition = Exams.Count - 1
        End Get
    End Property

    ''' <summary>
    ''' The gestational age the entry on screen scores: the sum of its neuromuscular and physical
    ''' scores, through the Ballard table.
    ''' </summary>
    Public ReadOnly Property TotalGestAge As String
        Get
            ' With no entry on screen there is no score, and the result is an empty string.
            If CurrentExam Is Nothing Then Return ""
            ' The section total is turned into a gestational age by
            ' clsBallardTool.Get_Gestational_Age.
            Return clsBallardTool.Get_Gestational_Age(SectionsTotal())
        End Get
    End Property

    ''' <summary>The sum of the entry's neuromuscular and physical scores.</summary>
    Private Function SectionsTotal() As Integer
        ' All thirteen fields are added, both genital fields included. For example, six
        ' neuromuscular scores of 2, five physical scores of 3 and one genital score of 2 give 12
        ' + 15 + 2 = 29.
        Dim total As Integer = 0
        For Each fld As String In New String() {"Posture", "SquareWindow", "ArmRecoil", "PoplitealAngle", "ScarfSign", "HeelToEar", _
                                                "Skin", "Lanugo", "PlantarSurface", "Breast", "EyeEar", "GenitalsMale", "GenitalsFemale"}
            total += DbInt(CurrentExam.Field(fld))
        Next
        Return total
    End Function

    ''' <summary>Save stores, and the Score box shows, the total of the sections entered.</summary>
    Protected Overrides Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The typed values are read into the entry first, so the total counts what is on screen
        ' rather than what was last stored.
        CtlManager.GetScreenValues()
        ' Score is set on the entry before the base save, so the stored row carries the new total.
        CurrentExam.Field("Score") = SectionsTotal()
        ' The new total is pushed back to the Score box, so the screen matches what is saved.
        CtlManager.SetScreenValue("Score")
        ' The base save runs last, after Score has been set and shown.
        MyBase.Save_Click(sender, e)
    End Sub
End Class

End Namespace
