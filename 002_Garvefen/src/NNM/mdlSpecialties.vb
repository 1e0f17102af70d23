' Models one specialty row. Validation rejects IDs that contain a single quote. For a new entry it
' also rejects an ID already used in SupportServices and asks the user whether to copy the entry
' there. Commit then saves the specialty row and, if the user agreed, inserts the matching
' SupportServices row in the same transaction. ValidateEntryForCommit must run before Commit,
' because only validation sets the copy flag.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace NNM
Public Class mdlSpecialties
    Inherits mdlListEntryBase

    'Used to pass the value of whether create a SupportService value
    Private Property CreateSupportService As Boolean = False

#Region " Custom Validations "
    Public Sub New(List As clsListBase, DrEntry As System.Data.DataRow)
        MyBase.New(List, DrEntry)
        CreateSupportService = False
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False

        If CStr(Me("SpecialtyID")).Contains("'") Then
            SetError("Error Message", "Specialty ID cannot cannot contain the single quote (') character.", "SpecialtyID")
            Return False
        End If

        ' These checks run only for uncommitted entries. Existing IDs cannot change, because the
        ' list locks SpecialtyID after creation.
        If IsNewAndUncommited Then
            'Verify that the ID we are entering is unique in the Support Service list
            If DbInt(ExecScalar("Select top 1 1 from SupportServices where SupportServiceID = " & SQLStr(Me("SpecialtyID")))) > 0 Then
                SetError("Error Message", "Specialty ID " & FieldStr("SpecialtyID") & " already exists in the support services table.  Please select another ID.", "SpecialtyID")
                Return False
            End If

            'Ask the user whether to create a support service entry as well
            If modMsgBox.MsgBox("Do you want to add this entry to the support services as well?", MsgBoxStyle.YesNo, "Copy to Support Services") = MsgBoxResult.Yes Then CreateSupportService = True
        End If

        Return True
    End Function
#End Region

#Region " Additional Commit Elements "

    Public Overrides Function Commit() As Boolean
        SetCommonValues()

        Dim DoLocalCommit As Boolean = False
        Dim LocalTrans As IDbTransaction = Nothing

        Try
            'Get Transaction or begin one
            LocalTrans = CnGetTransaction(Connection)
            If LocalTrans Is Nothing Then
                DoLocalCommit = True
                LocalTrans = CnBeginTransaction(Connection)
            End If

            If MyBase.Commit() Then
                If CreateSupportService Then
                    ' Runs only after the specialty row is saved, and uses the same transaction,
                    ' so both rows commit or roll back together. The ID, name and audit fields are
                    ' copied from the entry; the APORS code and Active flag are fixed.
                    ExecNonQuery("insert into SupportServices (SupportServiceID, Name, APORSCodeID, Active, UpdatedBy, UpdatedOn) VALUES (" & _
                                 SQLStr(Me("SpecialtyID")) & "," & SQLStr(Me("Name")) & "," & _
                                 SQLStr("4  Other") & "," & _
                                 SQLBool(True) & "," & SQLStr(Me("UpdatedBy")) & "," & SQLDateTime(Me("UpdatedOn"), True) & ")", LocalTrans)
                End If

                'Commit transtion if no One before
                If DoLocalCommit Then LocalTrans.Commit()

                Return True
            Else
                ' A failed base commit rolls back only a locally started transaction; an outer one
                ' is left to the caller.
                If DoLocalCommit Then CnRollbackTransaction(Connection)
                Return False
            End If

        Catch ex As Exception
            ' The local transaction is undone before the exception is rethrown unchanged.
            If DoLocalCommit Then CnRollbackTransaction(Connection)
            Throw
        End Try
    End Function

#End Region
End Class
End Namespace
