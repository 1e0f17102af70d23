' Loads every active staff type with whether it is authorized for this note line code in the
' current user's organization, and attaches the result to the model as a custom field.
Imports System.Data.Common

Namespace NNM
Partial Public Class mdlNoteLineCodes
    Inherits mdlBase

    Public Sub CreateAuthorizedJobCategories()
        Dim Da As DbDataAdapter = Nothing
        Dim Dt As DataTable = Nothing
        Dim strNoteLineCodeID As String = GenericADO.DbStr(Me("NoteLineCodeID"))
        ' The left outer join keeps staff types that have no matching OutlineTopicJobCategories
        ' row; for those, TopicAuthorized comes back null.
        Dim strSelect As String = "Select StaffTypes.*, TopicAuthorized from StaffTypes " & _
                                    "left outer join  (Select StaffTypeID, TopicAuthorized " & _
                                    "from OutlineTopicJobCategories " & _
                                    "where OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & _
                                    " and NoteLineCodeID = " & SQLStr(strNoteLineCodeID) & ")  " & _
                                    "as MyJobCategories on MyJobCategories.StaffTypeID = StaffTypes.StaffTypeID " & _
                                    "Where StaffTypes.Active <> 0 order by Description"

        ' Fills Dt on the model's own connection, inside that connection's current transaction.
        CreateDaAndFillDs(Da, Connection, strSelect, DaCommands.dacNone, True, Dt, CnGetTransaction(Connection), False)
        Dim MyAuthorizedJobCategories As New CustomFieldJobCategories(Dt, Da)
        AddCustomField("AuthorizedJobCategories", MyAuthorizedJobCategories)
    End Sub

End Class

End Namespace
