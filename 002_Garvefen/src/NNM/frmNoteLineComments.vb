' A maintenance form for the comments attached to note outline topics. A constructor flag scopes
' the form either to all users or to the current user, and the same flag picks the privilege name
' passed to the base form. Choosing a topic in the dropdown loads its comments into a bound grid
' through mstComments. CommitGridToDatabase writes edited rows back before the topic changes,
' before adding, copying or deleting, and on close. mstComments is Nothing whenever no topic is
' selected, and the add, commit and delete paths check for that.
Namespace NNM
Partial Public Class frmNoteLineComments
    Inherits frmNNMCfgBase

    'Local Variables
    Private DoingForAll As Boolean
    ''' <summary>
    ''' Holds the comments of the selected topic, or Nothing when no topic is chosen; RefreshGrid
    ''' replaces it with a new instance on each call.
    ''' </summary>
    Private mstComments As mstNoteComments

    Public Sub New(ByVal DoingForAll As Boolean)
        ' The privilege name is needed by the base constructor before any instance field is set,
        ' so a shared function derives it from the parameter.
        MyBase.New(GetFormPrivilegeName(DoingForAll))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DoingForAll = DoingForAll
    End Sub

    Private Shared Function GetFormPrivilegeName(ByVal DoingForAll As Boolean) As String
        If DoingForAll Then
            Return "NoteOutlineCommentsAll"
        Else
            Return "NoteOutlineCommentsMe"
        End If
    End Function

    Private Sub frmNoteLineComments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Below full access the add, copy, delete and grid controls are disabled, leaving the form
        ' effectively read-only.
        If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then 'Not Full Access 
            'Disable the editing controls
            cmdDelete.Enabled = False
            cmdCopyComments.Enabled = False
            cmdAdd.Enabled = False
            grdNoteComments.Enabled = False
        End If

        'Control setup
        If DoingForAll Then
            Me.Text = "Maintain Note Outline Topic Comments for ALL USERS"
        Else
            Me.Text = "Maintain Note Outline Topic Comments for " & NNMGlobals.CurrentUser.FullName
        End If

        RefreshGrid()
        RefreshDropdown()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        CommitGridToDatabase()
        Close()
    End Sub

    Public Sub RefreshGrid()
        If cmbNoteLineCodes.ValueIsDbNull Then
            grdNoteComments.DataSource = Nothing
            mstComments = Nothing
            Return
        End If
        ' The last two arguments are the flag and its negation, so exactly one of them is true:
        ' all-user comments or the current user's own.
        mstComments = New mstNoteComments(GenericADO.DbStr(cmbNoteLineCodes.Value), DoingForAll, Not DoingForAll)
        mstComments.Fill()
        grdNoteComments.SetDataBinding(mstComments.DataView, "", True)
    End Sub

    Public Sub RefreshDropdown()
        Dim ComboDT As DataTable = Nothing
        ICLADO.CreateAndFillDt("Select * from NoteLineCodes order by NoteLineDescription", ComboDT, Nothing)
        cmbNoteLineCodes.ItemsDataSource = ComboDT.DefaultView
    End Sub

    Private Sub cmbNoteLineCodes_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNoteLineCodes.ValueChanged
        ' Pending edits are saved before RefreshGrid replaces mstComments; otherwise changes made
        ' to the previous topic's rows would be dropped.
        CommitGridToDatabase()
        RefreshGrid()
    End Sub

    Private Sub cmdCommentSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommentSize.Click
        If cmdCommentSize.Text = "Decrease Row Height" Then
            ' Halving and doubling restore the height for even values, e.g. 30 becomes 15 and then
            ' 30 again; CInt rounds halves to even, so 25 becomes 12 and then 24.
            grdNoteComments.RowHeight = CInt(grdNoteComments.RowHeight / 2)
            grdNoteComments.Splits(0).DisplayColumns(0).Style.WrapText = False
            cmdCommentSize.Text = "Increase Row Height"
        Else
            grdNoteComments.RowHeight = grdNoteComments.RowHeight * 2
            grdNoteComments.Splits(0).DisplayColumns(0).Style.WrapText = True
            cmdCommentSize.Text = "Decrease Row Height"
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Note_Outline_Topic_Comments_Setup_Screen.htm")
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If mstComments Is Nothing Then
            MsgBox("A note outline topic has not been selected. Please select the appropriate topic before " & _
                   "adding a new comment.", MsgBoxStyle.OkOnly, _
                   "Invalid Note Outline Topic")
            Return
        End If
        ' Existing grid edits are committed first because RefreshGrid below rebuilds the
        ' collection after the new entry is saved.
        CommitGridToDatabase()
        With CType(mstComments.NewEntry(), mdlNoteComments)
            .Item("CommentType") = cmbNoteLineCodes.Value
            .Item("comment") = txtComment.Text
            .Item("CommentTypeDefault") = False
            .Item("TypicallyPlanComment") = chkPlan.Value
            If DoingForAll Then
                .Item("AllUsers") = True
                ' All-user comments carry an empty UserID instead of a staff ID.
                .Item("UserID") = ""
            Else
                .Item("AllUsers") = False
                .Item("UserID") = NNMGlobals.CurrentUser.MedicalStaffID
            End If
            .Item("DischargeComment") = chkDischarge.Value
            .Commit()
        End With
        RefreshGrid()
        ClearAllFields()
    End Sub

    Private Sub ClearAllFields()
        'clear the new comment fields
        chkDischarge.Value = False
        chkPlan.Value = False
        txtComment.Text = ""
    End Sub

    Private Sub CommitGridToDatabase()
        If Not mstComments Is Nothing Then
            ' Only rows reporting HasChanges are committed, so unchanged rows cause no writes.
            For Each m As mdlNoteComments In mstComments

                If m.HasChanges Then
                    m.Commit()
                End If
            Next
        End If
    End Sub

    Private Sub cmdCopyComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyComments.Click
        CommitGridToDatabase()
        ' The dialog receives the table name, the selected topic and the scope flag; the grid is
        ' reloaded afterwards so copied rows appear.
        Dim f As New frmCopyComments("NoteLineComments", GenericADO.DbStr(cmbNoteLineCodes.Value), DoingForAll)
        f.ShowDialog()
        RefreshGrid()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' The grid row index must be non-negative and below the collection count before it is used
        ' to pick the comment.
        If grdNoteComments.Row >= 0 AndAlso _
           Not mstComments Is Nothing AndAlso _
           grdNoteComments.Row < mstComments.Count Then
            Dim thisComment As mdlNoteComments = mstComments(grdNoteComments.Row)
            If MsgBox("Are you sure you want to delete the following comment " & _
                      thisComment.FieldStr("Comment") & "?", _
                      vbYesNo, "Delete Confirmation") = vbNo Then
                Return
            End If
            ' Other edits are saved before the delete so they are not left uncommitted.
            CommitGridToDatabase()
            thisComment.Delete()
        End If
    End Sub

End Class
End Namespace
