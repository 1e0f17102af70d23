' Creates, renames or deletes a note comment group tied to one outline topic, owned either by the
' current user or by all users. The constructor stores the group ID (zero means a new group), the
' shared flag and the outline ID, and Load then fills in the existing name. OK validates the name,
' saves through the group list model and keeps the resulting ID, which callers read from
' NoteCommentGroupID after the dialog closes with OK. Delete removes the group's detail rows and
' then the group itself in one transaction, and resets the ID to zero.
Namespace NNM
Public Class frmGroupNoteMaintain
    Private CommentGroupID As Integer
    Private DoingForAll As Boolean
    Private OutlineID As String
    ''' <summary>
    ''' Holds the saved group's ID after OK, or zero after a delete, so the caller can read it once
    ''' the dialog returns.
    ''' </summary>
    Public ReadOnly Property NoteCommentGroupID() As Integer
        Get
            Return CommentGroupID
        End Get
    End Property
    Public Sub New(ByVal DoingForAll As Boolean, GroupID As Integer, OutlineID As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.CommentGroupID = GroupID
        Me.DoingForAll = DoingForAll
        Me.OutlineID = OutlineID
    End Sub
    Private Sub frmGroupNoteMaintain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Users below full access can see the name but cannot save or delete.
        If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            Me.cmdOK.Enabled = False
            Me.cmdDelete.Enabled = False
        End If
        If CommentGroupID > 0 Then
            Dim DT As DataTable = Nothing
            ' Rows(0) is read without a count check, so the ID must match an existing group row.
            CreateAndFillDt("Select Description from NoteCommentGroups where NoteCommentGroupID = " & CommentGroupID, DT, Nothing)
            txtName.Value = DbStr(DT.Rows(0)!Description)
        Else
            cmdDelete.Enabled = False
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click

        If ValidateData() Then
            ' The list is built for shared or personal groups according to DoingForAll, and it
            ' must be filled before an entry can be found or added.
            Dim GC As New mstNoteCommentGroups(Me.DoingForAll)
            GC.Fill()
            Dim Entry As mdlNoteCommentGroups
            If CommentGroupID > 0 Then
                Entry = GC.FindEntry("NoteCommentGroupID = " & CommentGroupID, "")
            Else
                Entry = GC.NewEntry()
            End If
            ' Shared groups store an empty UserID with AllUsers 1, and personal groups store the
            ' current staff ID with AllUsers 0.
            If Me.DoingForAll Then
                Entry!UserID = ""
                Entry!AllUsers = 1
            Else
                Entry!UserID = NNMGlobals.CurrentUser.MedicalStaffID
                Entry!AllUsers = 0
            End If
            Entry!OutlineTopicID = Me.OutlineID
            Entry!Description = txtName.Text
            Entry.Commit()
            ' This is read after Commit so that a new entry's assigned ID reaches the caller.
            CommentGroupID = Entry.FieldInt("NoteCommentGroupID")
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Function ValidateData() As Boolean
        If String.IsNullOrWhiteSpace(txtName.Text) Then
            MsgBox("The note group comment name must be entered.", MsgBoxStyle.OkOnly, "Error Message")
            txtName.Select()
            Return False
        End If
        If txtName.Text.Contains("'") Then
            MsgBox("Note comment group cannot contain the single quote (') character.", MsgBoxStyle.OkOnly, "Error Message")
            txtName.Select()
            Return False
        End If
        ' The duplicate check runs only for new groups, so a rename is not checked. Shared names
        ' are compared with other shared groups on the same topic, and personal names with this
        ' user's groups on that topic.
        If CommentGroupID = 0 Then
            Dim Dt As DataTable = Nothing
            If Me.DoingForAll Then
                CreateAndFillDt("Select * from NoteCommentGroups  where Description = " & SQLStr(txtName.Text) & " and AllUsers <> 0 and OutlineTopicID = " & SQLStr(OutlineID), Dt, Nothing)
            Else
                CreateAndFillDt("Select * from NoteCommentGroups  where Userid = " & SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & " and Description = " & SQLStr(txtName.Text) & " and OutlineTopicID = " & SQLStr(OutlineID), Dt, Nothing)
            End If
            If Dt.Rows.Count > 0 Then
                MsgBox("A note comment group already exists with the same name.", MsgBoxStyle.OkOnly, "Error Message")
                txtName.Select()
                Return False
            End If
        End If
        Return True
    End Function
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        If MsgBox("Are you sure you want to delete this note comment group and all related comments?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.No Then Exit Sub
        Dim DBT As IDbTransaction = CnBeginTransaction()
        Try
        ' The details are copied into a separate list first, so each Delete runs outside the
        ' enumeration of compList.
        Dim compList As mstNoteCommentGroupDetails = New mstNoteCommentGroupDetails(CommentGroupID)
        compList.Fill()
        Dim GroupDetails As New List(Of mdlNoteCommentGroupDetails)
        For Each File As mdlNoteCommentGroupDetails In compList
            GroupDetails.Add(File)
        Next
        For Each DeleteGroupDetail As mdlNoteCommentGroupDetails In GroupDetails
            DeleteGroupDetail.Delete()
        Next
        ' The group row is deleted after its details, and the commit runs only if every delete
        ' succeeded. Any failure rolls back, disposes the transaction and rethrows.
        Dim KeyStr As String = " NoteCommentGroupID = " & CommentGroupID
        Dim DeleteGroup As mdlNoteCommentGroups = New mdlNoteCommentGroups(ModelDataSeed.GetEntrySeed("NoteCommentGroups", KeyStr))
        DeleteGroup.Delete()
        DBT.Commit()
        Catch
            DBT.Rollback()
            DBT.Dispose()
            Throw
        End Try
        ' Zero tells the caller, through NoteCommentGroupID, that the group is gone, even though
        ' the dialog still returns OK.
        Me.CommentGroupID = 0
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
