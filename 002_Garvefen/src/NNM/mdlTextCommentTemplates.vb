' Models comment templates from the TextCommentTemplates table, where an empty UserID marks a
' global template and any other UserID a personal one. mdlTextCommentTemplates checks required
' fields and rejects single quotes. It also enforces name uniqueness across global and personal
' templates, then commits with a manually assigned ID. mstTextCommentTemplate loads the template
' rows on construction through the shared connection and wraps each DataRow as an
' mdlTextCommentTemplates entry.
Namespace NNM

    Public Class mdlTextCommentTemplates
        Inherits mdlSetupBase

#Region " Properties "

        Friend ReadOnly Property IsGlobalTemplate() As Boolean
            Get
                ' A row whose UserID reads as an empty string counts as global; any other value
                ' ties the template to one user.
                Return DbBool(FieldStr("UserID") = "")
            End Get
        End Property

#End Region

#Region " Creation, Destruction, and Population "

        Public Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

#End Region

#Region " Validation "

        Public Overrides Function ValidateEntryForCommit() As Boolean

            If MyBase.ValidateEntryForCommit() = False Then Return False

            If Not Validate_FieldIsRequired("TextBlock", "Text") Then Return False
            If Not Validate_FieldIsRequired("Description", "Template Name") Then Return False

            ' InStr returns a 1-based position and any nonzero value converts to True, so "Bob's"
            ' (quote at position 4) fails, while a name without a quote returns 0 and passes.
            If InStr(FieldStr("Description"), "'") Then
                SetError("Error Message", "Template name may not contain the " _
                    & "single quote (') character.", "Template Name")
                Return False
            End If

            If InStr(FieldStr("TextBlock"), "'") Then
                SetError("Error Message", "Template text may not contain the " _
                    & "single quote (') character.", "Text")
                Return False
            End If

            'Make sure that a global or user-level template by this name
            'doesn't exist already.
            Dim strSQL As String = "SELECT * FROM TextCommentTemplates" _
                & " WHERE Description = " & SQLStr(FieldStr("Description"))

            Dim dt As DataTable = Nothing
            ' The query matches the name for every owner, global and personal, on the transaction
            ' from ICLADO.CnGetTransaction. The owner filtering happens in memory with
            ' DataTable.Select below.
            ICLADO.CreateAndFillDt(strSQL, dt, ICLADO.CnGetTransaction)

            ' A new row has no stored ID to exclude, so any matching name is a clash. A new
            ' personal template is blocked by a global one or by the current user's own.
            If IsNewAndUncommited Then
                If dt.Select("UserID = ''").Count > 0 Then
                    SetError("Duplicate", "There is a global comment template already with this name.", "Description")
                    Return False
                ElseIf IsGlobalTemplate AndAlso dt.Select("UserID <> ''").Count > 0 Then
                    SetError("Duplicate", "At least one user already has a personal comment template with this name.", "Description")
                    Return False
                ElseIf Not IsGlobalTemplate AndAlso dt.Select("UserID = " & SQLStr(CurrentUser.MedicalStaffID)).Count > 0 Then
                    SetError("Duplicate", "You already have a personal comment template with this name.", "Description")
                    Return False
                End If

            Else
                ' An existing row excludes its own ID, so re-saving it under the same name does
                ' not clash with itself. For example, editing global template 7 ignores row 7 but
                ' still fails if global row 9 has the same name.
                If IsGlobalTemplate Then
                    If dt.Select("UserID = '' AND TextCommentTemplatesID <> " & FieldInt("TextCommentTemplatesID")).Count() > 0 Then
                        SetError("Duplicate", "There is a global comment template already with this name.", "Description")
                        Return False

                    ElseIf dt.Select("UserID <> ''").Count > 0 Then
                        SetError("Duplicate", "At least one user already has a personal comment template with this name.", "Description")
                        Return False

                    End If

                Else
                    ' An existing personal template is blocked by a global template or by another
                    ' of the current user's templates with the same name, with its own ID
                    ' excluded.
                    If dt.Select("(UserID = '' OR UserID = " & SQLStr(CurrentUser.MedicalStaffID) _
                      & ") AND TextCommentTemplatesID <> " & FieldInt("TextCommentTemplatesID")).Count() > 0 Then
                        SetError("Duplicate", "At least one user already has a personal comment template with this name or there is a global comment template already with this name.", "Description")
                        Return False
                    End If
                End If
            End If

            Return True

        End Function

#End Region

#Region " Committal "

        Public Overrides Function Commit() As Boolean
            If HasChanges = False Then Return True 'avoids creating spurious revisions

            ' Common values are set only when something changed, before the row is written with
            ' TextCommentTemplatesID as a manually assigned key.
            SetCommonValues()
            Return CommitEntryWithManualID("TextCommentTemplatesID")
        End Function

#End Region

    End Class

    Public Class mstTextCommentTemplate
        Inherits mstBase


        Public Sub New()
            MyBase.New( _
              ICLADO.GetConnection(), _
              CurrentApplication, _
              CurrentUser.MedicalStaffID)

            SelectQuery = "SELECT * FROM TextCommentTemplates"
            ' Fill runs the unfiltered query, so the list holds templates of all users as well as
            ' global ones.
            Fill()
        End Sub

        Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
            ' Each loaded row becomes an entry bound to this list's DataAdapter.
            Return New mdlTextCommentTemplates( _
                  New ModelDataSeed(Nothing, DataAdapter, Dr))
        End Function

        Public Shadows Function NewEntry() As mdlTextCommentTemplates
            ' DirectCast throws InvalidCastException if the base NewEntry returns any other type.
            Return DirectCast(MyBase.NewEntry(), mdlTextCommentTemplates)
        End Function

    End Class

End Namespace
