Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.Common

Namespace NNM
Friend Module modNNMInfant
    Public Function GetNDPatientID(ByVal NdCn As IDbConnection, ByVal NNMMedRecNum As String) As Integer

        Return DbInt(GenericADO.ExecScalar(NdCn, "Select PatientID from Patients Where MedRecNum = " & SQLStr(NNMMedRecNum)))

    End Function

    ''' <summary>
    ''' Matching is by medical record number only; an infant with no row or a blank number gives 0.
    ''' </summary>
    Public Function GetNDPatientID(ByVal NdCn As IDbConnection, ByVal NNMCn As IDbConnection, ByVal NNMPatientID As Integer) As Integer

        Dim pat As Integer
        Dim vNNMmedrecnum As Object

        vNNMmedrecnum = GenericADO.ExecScalar(NNMCn, "Select MedicalRecordNumber from Infants where PatientID = " & NNMPatientID)

        If Not vNNMmedrecnum Is Nothing Then
            'medrecnum exists in NNM, should be value, look for it in ND database
            If DbStr(vNNMmedrecnum).Length > 0 Then
                'medrecnum is not null/blank string
                pat = GetNDPatientID(NdCn, DbStr(vNNMmedrecnum))
            Else
                'medrecnum is null or blank

                'We have removed this matching
                pat = 0
            End If
        Else
            'medrecnum does not exist in NNM

            'We have removed this matching
            pat = 0
        End If

        Return pat


    End Function


    Public Function GetNNMPatientID(ByVal NNMCn As IDbConnection, ByVal NDMedRecNum As String) As Integer
        Return DbInt(GenericADO.ExecScalar(NNMCn, "Select PatientID from Infants Where MedicalRecordNumber = " & SQLStr(NDMedRecNum)))
    End Function

    Public Function NoKnownColName(ByVal Type As NoKnownTypeEnum) As String

        Dim s As String = ""

        Select Case Type
            Case NoKnownTypeEnum.MedicationAllergies
                s = "NoAllergies"
            Case NoKnownTypeEnum.Medications
                s = "NoMeds"
            Case NoKnownTypeEnum.Problems
                s = "NoProblems"
            Case Else
                ' Enum values with no mapped column are rejected.
                Throw New ArgumentException
        End Select

        Return s

    End Function

    ''' <summary>
    ''' Defaults to the medication allergies flag.
    ''' </summary>
    Public Function ReadNNMNoneKnownState(ByVal Infant As NNMInfant) As Boolean
        Return ReadNNMNoneKnownState(Infant, NoKnownTypeEnum.MedicationAllergies)
    End Function


    Public Function ReadNNMNoneKnownState(ByVal Infant As NNMInfant, ByVal Type As NoKnownTypeEnum) As Boolean

        Dim NoneKnown As Boolean
        Dim vNoneKnown As Object = Nothing
        Dim strSql As String

        'Prepare query
        strSql = "SELECT " & NoKnownColName(Type) & " FROM Infants" & _
                 " WHERE OrgID = " & SQLStr(Infant.OrgID) & _
                 " AND PatientID = " & SQLInt(Infant.PatientID)
        'Execute query
        vNoneKnown = ICLADO.ExecScalar(strSql)
        ' A missing row reads as False, the same as a stored false.
        If Not vNoneKnown Is Nothing AndAlso GenericADO.DbBool(vNoneKnown) Then
            NoneKnown = True
        Else
            NoneKnown = False
        End If
        Return NoneKnown

    End Function

    ''' <summary>
    ''' Defaults to the medication allergies flag.
    ''' </summary>
    Public Sub WriteNNMNoneKnownState(ByVal Infant As NNMInfant, ByVal State As Boolean, ByVal UpdatedBy As String, ByVal UpdatedOn As Date)
        WriteNNMNoneKnownState(Infant, NoKnownTypeEnum.MedicationAllergies, State, UpdatedBy, UpdatedOn)
    End Sub
    Public Sub WriteNNMNoneKnownState(ByVal Infant As NNMInfant, ByVal Type As NoKnownTypeEnum, ByVal State As Boolean, ByVal UpdatedBy As String, ByVal UpdatedOn As Date)

        Dim strSql As String = ""
        Dim Da As DbDataAdapter = Nothing
        Dim Ds As New DataSet
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        ' VB array bounds are inclusive, so this holds two columns, indexes 0 and 1.
        Dim pkCols(1) As DataColumn
        Dim Trans As IDbTransaction = Nothing
        Dim TransStartedHere As Boolean = False
        Dim sViewOriginalState As String = ""

        Try
            'Retrieve row...
            strSql = "SELECT OrgID, PatientID, " & NoKnownColName(Type) & _
                           ", UpdatedBy, UpdatedOn FROM Infants"
            strSql += " WHERE OrgID = " & SQLStr(Infant.OrgID)
            strSql += " AND PatientID = " & SQLInt(Infant.PatientID)
            ICLADO.CreateDaAndFillDs(Da, strSql, GenericADO.DaCommands.dacUpdate, False, Ds, "Infants")
            dt = Ds.Tables("Infants")
            ' Exactly one row must match OrgID and PatientID; zero or several rows raise an error
            ' that the general handler reports.
            If dt.Rows.Count = 1 Then
                dr = dt.Rows(0)
                If True Then
                    pkCols(0) = dt.Columns("OrgID")
                    pkCols(1) = dt.Columns("PatientID")
                    dr.Table.PrimaryKey = pkCols
                End If
                'Prepare to see if any change needs to be logged
                If Not IsDBNull(dr(NoKnownColName(Type))) Then
                    sViewOriginalState = GenericADO.DbStr(dr(NoKnownColName(Type)))
                Else
                    sViewOriginalState = "NULL"
                End If

                'Update row
                dr(NoKnownColName(Type)) = State
                dr("UpdatedBy") = UpdatedBy
                dr("UpdatedOn") = UpdatedOn

            Else

                Throw New Exception("Either no rows were found or more than one row was returned, which should not have happened. Please contact Garvefen Support for assistance.")

            End If

            'Write row
            If sViewOriginalState = "NULL" OrElse sViewOriginalState <> State.ToString() Then
                ' If the connection cannot be opened, nothing is written and the
                ' unavailable-database error goes to the general handler.
                If EnsureCnOpen() Then
                    'transaction?
                    Trans = CnGetTransaction()
                    ' Joins a caller's open transaction if there is one, and commits or rolls back
                    ' only a transaction begun here.
                    If Trans Is Nothing Then
                        TransStartedHere = True
                        Trans = CnBeginTransaction()
                    End If
                    GenericADO.SetDataAdapterTransaction(Da, Trans)
                    ' The change record is made from dr before Da.Update, which by default accepts
                    ' the row's changes once it succeeds.
                    clsNNMAudit.AuditNNMCreateChangeRecord(GetConnection, UpdatedBy, Infant.PatientID, "Infants", dr)
                    'Write
                    Da.Update(New DataRow() {dr})
                    'Commit if we began a transaction here
                    If TransStartedHere Then
                        Trans.Commit()
                    End If
                Else
                    Throw New ExceptionDBUnavailable(GetConnection)
                End If
            End If

        Catch e As DBConcurrencyException

            ' Concurrency conflicts are rolled back and shown to the user without closing NNM, and
            ' are not passed on to the caller.
            If TransStartedHere Then
                CnRollbackTransaction()
            End If
            GenericErrorPrompt(e, "", False)
            'Note: Do not refresh form here, leave it up to the main app to do so
            '      Doing so here leaves the form in a mess that cannot be repaired

        Catch ex As Exception

            ' Other errors are shown to the user and not rethrown, so callers get no exception
            ' when the save fails.
            If TransStartedHere Then
                CnRollbackTransaction()
            End If
            GenericErrorPrompt(ex)
            'Do not pass on to app, instead simply exit function

        End Try
    End Sub

End Module
End Namespace
