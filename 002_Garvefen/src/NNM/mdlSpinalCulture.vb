' Models one spinal fluid culture record for an infant, plus a collection that loads the infant's
' cultures for the active admission. Each entry loads its result rows into a "dtResults" field
' when built. Commit first rebuilds the ResultSummary text from those rows, then calls the base
' commit. Validation checks the drawn date/time before saving. The collection sets its select
' query and wraps each fetched row in an entry through MakeEntry.
Imports System.Windows.Forms

Namespace NNM

    Partial Public Class mdlSpinalCulture
        Inherits mdlPTDataBase

        Public Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
            ' Result rows are selected by this record's SpinalFluidCultureID and kept as the
            ' "dtResults" field that CreateResultSummary reads.
            AddCustomField_DataTable("dtResults", "select * from SpinalFluidCultureResults where SpinalFluidCultureID = " & GenericADO.DbInt(Me("SpinalFluidCultureID"))).AddCopyFwd("SpinalFluidCultureID").SetManualIDCol("SpinalFluidCultureResultsID").SkipAuditing = True
        End Sub

        ''' <summary>
        ''' Checks run in order and stop at the first failure, so the base rules and required fields
        ''' come before any date comparison.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            If Not MyBase.ValidateEntryForCommit() Then Return False
            If Not Validate_FieldIsRequired("DataDate", "Date Drawn") Then Return False
            If Not Validate_FieldIsRequired("DataTime", "Time Drawn") Then Return False

            ' The upper limit is the database server's clock, not the local machine's clock.
            If Me.FieldDateTime("DataDate", "DataTime") > GenericADO.SQLServerDateTime(Me.Connection) Then
                Me.SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
                Return False
            End If
            If Me.FieldDateTime("DataDate", "DataTime") < Me.Infant.BirthDateTime Then
                Me.SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Me.Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
                Return False
            End If

            ' Drawing before admission only prompts the user. Answering Yes, the default button,
            ' lets the save continue.
            If Not Me.Infant.ActiveAdmission Is Nothing Then
                If Me.FieldDateTime("DataDate", "DataTime") < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
                    If Me.InquirePrompt("Date/Time is prior to the admit date/time, which is: " & Me.Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".  Do you want to proceed anyway?", "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
                        Me.SetError("Save Canceled.")
                        Err.FieldName = "DataDate"
                        Return False
                    End If
                End If
            End If

            ' A duplicate is the same org, patient, date and time.
            If Not Validate_FieldsAreUnique("A Spinal culture already exists for this date/time", "OrgId", "PatientID", "DataDate", "DataTime") Then Return False

            Return True
        End Function

        ''' <summary>
        ''' A SortedSet drops repeats and orders names, so pathogens B, A, B give the set A, B
        ''' before they are joined.
        ''' </summary>
        Private Sub CreateResultSummary()
            Dim ResultSummary As String = ""
            Dim dtResults As DataTable = Me("dtResults")
            Dim dtPathogens As DataTable = Nothing
            ' The full Pathogens table is reloaded on every call.
            ICLADO.CreateAndFillDt("SELECT * FROM Pathogens", dtPathogens, Nothing)
            Dim PathogenSummary As New SortedSet(Of String)
            For Each dr As DataRow In dtResults.Rows
                ' Deleted rows are skipped, since reading their current field values throws.
                If dr.RowState <> DataRowState.Deleted Then
                    Dim N As String = GenericADO.DbStr(dtPathogens.Select("PathogenID=" & GenericADO.SQLStr(dr("PathogenID")))(0)("Description"))
                    PathogenSummary.Add(N)
                End If
            Next
            For Each PathogenCode As String In PathogenSummary
                ResultSummary = ResultSummary.CCM(PathogenCode, ", ")
            Next
            Me("ResultSummary") = ResultSummary
        End Sub

        Public Overrides Function Commit() As Boolean
            ' The summary is built before the base commit so the new value is saved with the
            ' record.
            CreateResultSummary()
            Return MyBase.Commit()
        End Function

    End Class

    Public Class mstSpinalCulture
        Inherits mstPTDataBase

        Public Sub New(ByVal Infant As NNMInfant)
            ' Me.Infant.ActiveAdmission is dereferenced here, so the infant must have an active
            ' admission. Rows come back in date-plus-time order.
            MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
            Dim s As New Text.StringBuilder()

            s.AppendLine(" SELECT * ")
            s.AppendLine(" FROM SpinalFluidCulture")
            s.AppendLine(" WHERE  OrgID = " & Me.Infant.OrgID.SQLStr)
            s.AppendLine("        AND PatientID = " & Me.Infant.PatientID.SQLInt)
            s.AppendLine("        AND AdmitID = " & Me.Infant.ActiveAdmission.AdmitID.SQLInt)
            s.AppendLine(" ORDER  BY DataDate + DataTime")
            Me.SelectQuery = s.ToString()
        End Sub

        ''' <summary>
        ''' Each row becomes an entry that shares this collection's infant and DataAdapter.
        ''' </summary>
        Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
            Return New mdlSpinalCulture(New ModelDataSeed(Infant, DataAdapter, Dr))
        End Function

    End Class

End Namespace
