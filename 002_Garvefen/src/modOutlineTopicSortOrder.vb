' Resets the sort sequence of every outline topic to 99999, after a privilege check and a Yes/No
' confirmation, so that all topics sort alphabetically.
Imports System.Data
Imports Garvefen.ClassADOGarvefen
Imports System.Data.SqlClient
Imports Garvefen.NNM
Imports Garvefen.NNM.NNMPrivileges

Public Module modOutlineTopicSortOrder

    Function ResetOutlineTopicSortOrder(ByRef errMessage As String) As Boolean

        ' Without full access the denial is shown and True is returned, so errMessage is left
        ' unchanged.
        If GetNNMPrivilegeLevel("ResetTopicSortOrders") <> UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            DisplayPermissionDenied("ResetTopicSortOrders")
            Return True
        End If


        If MsgBox("Are you sure you want to set the sort order for all outline topics to 99999?  This will result " & _
                  "in all outline topics being sorted in alphabetical order.  Do you want to proceed?", MsgBoxStyle.YesNo, "Update Check") = MsgBoxResult.Yes Then
            Try
                ' Only a DBConcurrencyException is caught and turned into errMessage with False;
                ' answering No also returns True.
                ICLADO.ExecNonQuery("Update NoteLineCodes Set Sortseq = 99999", "")
                MsgBox("Sort order reset completed.", MsgBoxStyle.OkOnly, "Status Message")
            Catch ex As System.Data.DBConcurrencyException
                errMessage = "Sort order reset failed."
                Return False
            End Try
        End If

        Return True

    End Function


End Module
