' Keeps the job categories authorized for one note line code in step with the
' OutlineTopicJobCategories table. Commit compares the authorized staff types in OrgDt with those
' in the edited Dt. Only when they differ does it delete the stored rows for the current org and
' topic, then reinsert every row of Dt within the entity's transaction, writing an audit record
' first when auditing is on. Delete removes the category rows and the note comment groups tied to
' the same ID.
Namespace NNM
Partial Public Class mdlNoteLineCodes
    Inherits mdlBase
    Protected Class CustomFieldJobCategories
        Inherits CustomFieldDataTable
        Public Sub New(dt As DataTable, da As Common.DbDataAdapter)
            MyBase.New(dt, da)
        End Sub
        Public Overrides Function Commit() As Boolean

            ' The same StaffTypeID list is built for OrgDt here and for Dt below, so the two
            ' strings can be compared directly.
            Dim exCatlist As String = ""
            For Each dr As DataRow In OrgDt.Rows
                If DbBool(dr("TopicAuthorized")) Then
                    exCatlist = CCM(exCatlist, DbStr(dr("StaffTypeID")), ",")
                End If
            Next
            Dim catlist As String = ""
            For Each dr As DataRow In Dt.Rows
                If DbBool(dr("TopicAuthorized")) Then
                    catlist = CCM(catlist, DbStr(dr("StaffTypeID")), ",")
                End If
            Next

            ' Only authorized rows feed the lists, so edits that touch only unauthorized rows, or
            ' only reorder rows, are not saved.
            If exCatlist = catlist Then Return True

            Dim cn As IDbConnection = Entity.Connection
            Dim tx As IDbTransaction = CnGetTransaction(cn)
            Dim TopicID As String = Entity.FieldStr("NoteLineCodeID")


            ' Saving is delete-then-insert: every stored row for this org and topic is removed,
            ' then rebuilt from Dt.
            ExecNonQuery(cn, tx,
               "Delete from OutlineTopicJobCategories where " &
              " OutlineTopicJobCategories.OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) &
              " and OutlineTopicJobCategories.NoteLineCodeID = " & SQLStr(TopicID))

            Dim da As Common.DbDataAdapter = Nothing
            Dim ds As New DataSet
            ' Only the schema and an adapter are needed from this fill; rows added below are new
            ' rows, which da.Update inserts.
            CreateDaAndFillDs(da, cn, "SELECT * FROM OutlineTopicJobCategories WHERE OrgID = ''", , True, ds, "OutlineTopicJobCategories", tx)
            Dim dtucJobTypes As DataTable = ds.Tables(0)

            ' Every row in Dt is written, authorized or not, with its TopicAuthorized flag copied.
            For Each dr As DataRow In Dt.Rows

                Dim dc As DataRow = dtucJobTypes.NewRow
                dc("OrgID") = dr("OrgID")
                dc("UpdatedBy") = Entity.UserID
                ' The timestamp comes from whichever backend the connection uses.
                If CnIsSQL(cn) Then
                    dc("UpdatedOn") = SQLServerDateTime(cn)
                Else
                    dc("UpdatedOn") = MSAccessDateTime()
                End If
                dc("NoteLineCodeID") = TopicID
                dc("StaffTypeID") = dr("StaffTypeID")
                dc("TopicAuthorized") = dr("TopicAuthorized")
                dtucJobTypes.Rows.Add(dc)
            Next

            If CBool(NNMConfig.NNMConfigItem("AuditTrailOn")) Then
                Dim prevvalue As String = GetAuditValue(OrgDt)
                Dim newvalue As String = GetAuditValue(Dt)

                Dim RecordID As String
                Dim strKey As String
                Dim UserID As String

                RecordID = TopicID
                strKey = "NoteLineCodeID: " & RecordID
                UserID = Entity.UserID

                ' The audit text is the field name, then the old and new description lists, each
                ' followed by Chr(181).
                Dim prevAndnew As String = "AuthorizedJobCategories" & Chr(181) & prevvalue & Chr(181) & newvalue & Chr(181)
                clsNNMAudit.AuditNNMCreateRecord(cn, tx, "NoteLineCodes", RecordID, strKey, UserID, clsNNMAudit.UpdateTypeTextChange, prevAndnew, 0, Nothing, Nothing)
            End If

            da.Update(dtucJobTypes)
            Dt.AcceptChanges()
            ' A copy is stored, so later edits to Dt leave the committed snapshot unchanged.
            OriginalValue = Dt.Copy
            Return True

        End Function
        ''' <summary>
        ''' Lists descriptions rather than IDs, so the audit trail shows readable category names.
        ''' </summary>
        Public Function GetAuditValue(dtCat As DataTable) As String
            Dim strValue As String = ""
            For Each dr As DataRow In dtCat.Rows
                If DbBool(dr("TopicAuthorized")) Then
                    strValue = CCM(strValue, DbStr(dr("Description")), ",")
                End If
            Next
            Return strValue

        End Function
        Public Function Delete() As Boolean

            Dim cn As IDbConnection = Entity.Connection
            Dim tx As IDbTransaction = CnGetTransaction(cn)

            Dim NoteLineCodeID As String = Entity.FieldStr("NoteLineCodeID")
            ExecNonQuery(cn, tx,
              "Delete from OutlineTopicJobCategories where " &
             " OutlineTopicJobCategories.OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) &
             " and OutlineTopicJobCategories.NoteLineCodeID = " & SQLStr(NoteLineCodeID))

            ' Comment groups are matched on outlinetopicid alone, with no OrgID filter.
            ExecNonQuery(cn, tx,
             "delete from notecommentgroups where outlinetopicid = " & SQLStr(NoteLineCodeID))
            Return True

        End Function
        Public Overrides Sub AuditDelete()
            'Do Nothing
        End Sub
    End Class

End Class
End Namespace
