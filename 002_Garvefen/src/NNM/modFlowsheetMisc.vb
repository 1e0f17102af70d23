' Keeps the Flowsheets interface table in step when a patient's flowsheet for one day changes, and
' supports that with interface ID reservation and a lookup of the current unrevised row.
' Update_Flowsheet_Record first refreshes a pending unrevised row. Only when none is updated does
' it read the unrevised row for that org, patient, admission and date. If no such row exists, it
' inserts a pending row under a newly reserved InterfaceID at revision 0. If one exists, it marks
' that row revised and inserts a pending successor with the same InterfaceID and the next
' revision.
Imports System.Text
Imports Garvefen.Flowsheet

Namespace NNM
Public Module modFlowsheetMisc


    ''' <summary>
    ''' Does nothing unless all three config items are true and "FS" documents can be sent. It reads
    ''' the admission from Infant.ActiveAdmission.
    ''' </summary>
    Public Sub Update_Flowsheet_Record(Connection As IDbConnection, UserID As String, Infant As IInfant, FlowsheetDate As DateTime)

        ' The And operator does not short-circuit, so every config lookup and Doc_Type_Can_Send is
        ' evaluated even when an earlier test is already false.
        If CBool(NNMConfigItem("NursingFlowSheetEnabled")) And CBool(NNMConfigItem("UseGarvefenInterface")) And CBool(NNMConfigItem("GarvefenMDM")) And _
           Doc_Type_Can_Send(InternalDocType:="FS") Then
            Dim PatientID As Integer
            Dim AdmitID As Double   'AdmitID goes to zero decimals
            Dim OrgID As String = ""

            PatientID = Infant.PatientID
            AdmitID = Infant.ActiveAdmission.AdmitID
            OrgID = Infant.OrgID

            'first update the currently pending record (1 and only 1 record can be pending with same pat/datetime/revised state)
            Dim updStr As String = _
                " UPDATE Flowsheets                                                       SET    UpdatedBy = " & SQLStr(UserID) & _
                ",         UpdatedOn = dbo.ISOGetDate()                                            FROM   Flowsheets                                                       WHERE Flowsheets.MDMInterfaceState = " & SQLInt(MDMInterfaceStateEnum.misPending) & _
                "        AND Flowsheets.OrgID = " & SQLStr(OrgID) & _
                "        AND Flowsheets.PatientID = " & PatientID & _
                "        AND Flowsheets.AdmitID = " & AdmitID & _
                "        AND Flowsheets.FlowsheetDate = " & SQLDate(FlowsheetDate, True) & _
                "        AND Flowsheets.Revised = 0"

            Dim rowsaffected As Integer

            ' A nonzero count in rowsaffected means the pending row existed and only its UpdatedBy
            ' and UpdatedOn were refreshed, so no further work is done.
            ExecNonQuery(Connection, CnGetTransaction(Connection), updStr, True, rowsaffected, "")

            'if we haven't updated the existing then need to see if record exists
            If rowsaffected = 0 Then
                ' This query ignores MDMInterfaceState, so it finds an unrevised row in some state
                ' other than pending, or finds nothing.
                Dim selStr As String = _
                    " SELECT *  FROM   Flowsheets                                                       WHERE  Flowsheets.OrgID = " & SQLStr(OrgID) & _
                    "        AND Flowsheets.PatientID = " & PatientID & _
                    "        AND Flowsheets.AdmitID = " & AdmitID & _
                    "        AND Flowsheets.FlowsheetDate = " & SQLDate(FlowsheetDate, True) & _
                    "        AND Flowsheets.Revised = 0"

                Dim da As System.Data.Common.DbDataAdapter = Nothing
                Dim flowsheetDT As DataTable = Nothing

                ' The adapter is kept because da.Update below writes the Revised change back
                ' through it.
                CreateDaAndFillDs(da, Connection, selStr, DaCommands.dacAll, True, flowsheetDT, CnGetTransaction(Connection), False)

                'Get the patient data needed for the new record
                Dim localInfantSelectStr As String = _
                    "SELECT FirstName, LastName, MedicalRecordNumber, AccountNumber " & _
                    "FROM Infants " & _
                    "LEFT JOIN InfantAdmits ON Infants.PatientID = InfantAdmits.PatientID " & _
                    "WHERE Infants.PatientID = " & SQLInt(PatientID) & " " & _
                    "AND AdmitID = " & SQLInt(AdmitID)

                Dim localInfantDT As DataTable = Nothing

                ' Patient names and numbers are read from the database, not from the Infant
                ' object, and are copied into the new Flowsheets row.
                GenericADO.CreateAndFillDt(Connection, localInfantSelectStr, localInfantDT, CnGetTransaction(Connection))

                ' Throwing here aborts before anything has been written, because the update above
                ' matched no rows.
                If localInfantDT.Rows.Count = 0 Then
                    Throw New System.Exception("Failed to retrieve patient data to complete the sending of the flowsheet.     This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If

                Dim localInfantDR As DataRow = localInfantDT.Rows(0)

                If flowsheetDT.Rows.Count = 0 Then
                    'record did not exist, create it here
                    Dim InterfaceID As Integer = GetLastInterfaceIDAndIncrement(Connection)

                    ' Only a positive reserved ID is accepted; otherwise no insert is attempted.
                    If InterfaceID > 0 Then
                        Dim InsertStr As String = _
                            " INSERT INTO Flowsheets                           (OrgID,                             PatientID,                         AdmitID,                           FlowsheetDate,                     InterfaceID,                       Revision,                          FirstName,                         LastName,                          MedRecId,                          AccountNum,                        MDMInterfaceState,                 UpdatedBy,                         UpdatedOn)            VALUES      (" & SQLStr(OrgID) & _
                            ",                 " & PatientID & _
                            ",                 " & AdmitID & _
                            ",                 " & SQLDate(FlowsheetDate, True) & _
                            ",                 " & InterfaceID & _
                            ",                 0,                             " & SQLStr(DbStr(localInfantDR("FirstName"))) & _
                            ",                 " & SQLStr(DbStr(localInfantDR("LastName"))) & _
                            ",                 " & SQLStr(DbStr(localInfantDR("MedicalRecordNumber"))) & _
                            ",                 " & SQLStr(DbStr(localInfantDR("AccountNumber"))) & _
                            ",                 " & SQLInt(MDMInterfaceStateEnum.misPending) & _
                            ",                 " & SQLStr(UserID) & _
                            ",                 dbo.ISOGetDate())     "
                        ' Runs in whatever transaction the connection already holds, which may be
                        ' none. A reservation that started its own transaction has already been
                        ' committed.
                        ExecNonQuery(Connection, CnGetTransaction(Connection), InsertStr, True, "")
                    Else
                        Throw New System.Exception("Unable to get the next InterfaceID.     This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                    End If


                Else
                    'record did exist, but has wrong pending state, mark it as corrected, and then add a new one
                    Dim DataRow As DataRow = flowsheetDT.Rows(0)

                    ' Only the in-memory row changes here; it reaches the database when da.Update
                    ' runs inside the transaction below.
                    DataRow("Revised") = 1


                    ' The successor keeps the old InterfaceID and bumps Revision. For example, a
                    ' row with InterfaceID 57 and Revision 2 becomes revised, and a new pending
                    ' row 57/3 is inserted.
                    Dim InsertStr As String = _
                        " INSERT INTO Flowsheets                       (OrgID,                         PatientID,                     AdmitID,                       FlowsheetDate,                 InterfaceID,                   Revision,                      FirstName,                         LastName,                          MedRecId,                          AccountNum,                        MDMInterfaceState,                 UpdatedBy,                     UpdatedOn)        VALUES      (" & SQLStr(OrgID) & _
                        ",                 " & PatientID & _
                        ",                 " & AdmitID & _
                        ",                 " & SQLDate(FlowsheetDate, True) & _
                        ",                 " & DbInt(DataRow("InterfaceID")) & _
                        ",                 " & DbInt(DataRow("Revision")) + 1 & _
                        ",                 " & SQLStr(DbStr(localInfantDR("Firstname"))) & _
                        ",                 " & SQLStr(DbStr(localInfantDR("LastName"))) & _
                        ",                 " & SQLStr(DbStr(localInfantDR("MedicalRecordNumber"))) & _
                        ",                 " & SQLStr(DbStr(localInfantDR("AccountNumber"))) & _
                        ",                 " & SQLInt(MDMInterfaceStateEnum.misPending) & _
                        ",                 " & SQLStr(UserID) & _
                        ",                 dbo.ISOGetDate())     "

                    ' Marking the old row and inserting its successor must succeed or fail
                    ' together, so they share one transaction.
                    Dim trans As IDbTransaction = Nothing
                    Dim startedTrans As Boolean = False

                    Try
                        trans = CnGetTransaction(Connection)
                        ' When the caller has no open transaction, this block starts one and owns
                        ' its commit or rollback.
                        If trans Is Nothing Then
                            startedTrans = True
                            trans = CnBeginTransaction(Connection)
                        End If

                        ' The adapter's commands must be enlisted in the transaction for Update to
                        ' run inside it; they are detached again before the insert.
                        SetDataAdapterTransaction(da, trans)
                        ' Only this one changed row is pushed.
                        da.Update(New DataRow() {DataRow})
                        SetDataAdapterTransaction(da, Nothing)

                        ExecNonQuery(Connection, trans, InsertStr, True, "")

                        ' A transaction begun by the caller is left for the caller to finish.
                        If startedTrans Then trans.Commit()
                    Catch ex As Exception
                        ' The exception is rethrown whether or not this block rolled back.
                        If startedTrans Then CnRollbackTransaction(Connection)
                        Throw
                    End Try

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Gets the next interface ID from the interface ID reservation table
    ''' </summary>
    Public Function GetLastInterfaceIDAndIncrement(Connection As IDbConnection) As Integer
        Dim Trans As IDbTransaction = Nothing
        Dim StartedTrans As Boolean = False

        ' Reading the max and inserting the reservation run in one transaction, joining the
        ' caller's transaction if there is one.
        Try
            Trans = CnGetTransaction(Connection)

            If Trans Is Nothing Then
                StartedTrans = True
                Trans = CnBeginTransaction(Connection)
            End If

            ' The next ID is the current maximum plus one. For example, a max of 120 gives 121,
            ' and inserting it at once makes the next call return 122.
            Dim NextID As Integer = DbInt(GetMaxKey(Connection, Trans, "InterfaceIDReservation", "InterfaceID", True)) + 1

            ExecNonQuery(Connection, Trans, "INSERT INTO InterfaceIDReservation (InterfaceID) VALUES (" & NextID & ")", True, "")

            If StartedTrans Then Trans.Commit()

            ' Inside a caller's transaction, the reservation returned here is not yet committed.
            Return NextID
        Catch ex As Exception
            If StartedTrans Then CnRollbackTransaction(Connection)
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Delegates to the cached doc-type lookup; Update_Flowsheet_Record calls it with "FS".
    ''' </summary>
    Public Function Doc_Type_Can_Send(InternalDocType As String) As Boolean
        Return InterfaceDocTypesCache.Doc_Type_Can_Send(InternalDocType)
    End Function

    ''' <summary>
    ''' Returns True and fills InterfaceID, Revision and FlowsheetID through the ByRef arguments
    ''' from the unrevised row. Returns False and leaves the arguments unchanged when no row
    ''' matches.
    ''' </summary>
    Public Function Get_Latest_Flowsheet_IDs(OrgID As String, PatientID As Integer, AdmitID As Integer, FlowsheetDate As Date, _
                                             Optional ByRef DocumentID As Integer = 0, Optional ByRef Revision As Integer = 0, _
                                             Optional ByRef FlowsheetID As Integer = 0) As Boolean
        Dim sb As New StringBuilder
        sb.AppendLine(" SELECT InterfaceID, ")
        sb.AppendLine("        Revision, ")
        sb.AppendLine("        FlowsheetID ")
        sb.AppendLine(" FROM   Flowsheets ")
        sb.AppendLine(" WHERE  OrgID = " & SQLStr(OrgID))
        sb.AppendLine("        AND PatientID = " & PatientID)
        sb.AppendLine("        AND AdmitID = " & AdmitID)
        sb.AppendLine("        AND FlowsheetDate = " & SQLDate(FlowsheetDate, True))
        sb.AppendLine("        AND Revised = 0 ")

        Dim dt As DataTable = Nothing
        ' Runs through ICLADO with no transaction and no connection argument, unlike
        ' Update_Flowsheet_Record.
        ICLADO.CreateAndFillDt(sb.ToString, dt, Nothing)

        If dt.Rows.Count = 0 Then
            Return False
        Else
            ' Only the first returned row is read.
            Dim dr As DataRow = dt.Rows(0)

            DocumentID = DbInt(dr("InterfaceID"))
            Revision = DbInt(dr("Revision"))
            FlowsheetID = DbInt(dr("FlowsheetID"))
            Return True
        End If

    End Function


End Module
End Namespace
