' Edits one infant image record in a dialog, either loading an existing row by the infant's
' organization and image ID or starting a blank entry. A control manager binds six entity fields
' to on-screen controls and copies values in both directions. Apply moves screen values into the
' model, validates, commits, then refreshes the screen. OK reuses Apply and closes only if the
' shared ErrorFound flag stayed False. Read-only users get Apply, Browse and OK disabled on load.
Imports PCAModel
Imports System.Windows.Forms

Namespace NNM
Public Class frmInfantImageDetail
    Inherits frmNNMPtBase

    Private Property mdlInfantImage As mdlInfantImage
    Private Property CtlManager As NNMCtlManager
    ''' <summary>
    ''' Set by cmdApply_Click and read by cmdOk_Click immediately after it.
    ''' </summary>
    Private Property ErrorFound As Boolean

    Public Sub New(ByVal ImageID As Object, ByVal Infant As NNMInfant)
        MyBase.New(Infant, "frmImagesList")

        ' This call is required by the designer.
        InitializeComponent()

        ' A Nothing ImageID means a new record; any other value selects an existing row.
        If IsNothing(ImageID) Then
            [mdlInfantImage] = New mdlInfantImage(ModelDataSeed.CreateEntrySeed("Images"), Me.Infant)
        Else
            Dim WhereClause As String = " OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID) & " and ImageID = " & GenericADO.SQLInt(ImageID)
            [mdlInfantImage] = New mdlInfantImage(ModelDataSeed.GetEntrySeed("Images", WhereClause), Me.Infant)
        End If

        CtlManager = New NNMCtlManager(Me)
        With CtlManager
            .AddCtlStrategy(New CtlStrategyDate("DataDate", dtDataDate))
            .AddCtlStrategy(New CtlStrategyTime("DataTime", tmDataTime))
            .AddCtlStrategy(New CtlStrategyTextBox("Description", txtDescription))
            .AddCtlStrategy(New CtlStrategyTextBox("FileName", txtFile))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
        End With
        ' All strategies are registered before the entity is attached.
        CtlManager.Entity = [mdlInfantImage]

        ' New entries default date and time to the database server's clock rather than the local
        ' machine's.
        If IsNothing(ImageID) Then
            dtDataDate.Value = ICLADO.SQLServerDateTime().Date
            tmDataTime.Value = ICLADO.SQLServerDateTime().TimeOfDay
        End If
    End Sub

    Private Sub frmInfantImageDetail_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            Me.cmdApply.Enabled = False
            Me.cmdBrowse.Enabled = False
            Me.cmdOk.Enabled = False
        End If
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        ' Screen values must reach the model before validation, or stale model data would be
        ' checked.
        CtlManager.GetScreenValues()
        ErrorFound = False
        If Not [mdlInfantImage].ValidateEntryForCommit() Then
            ErrorFound = True
            modMsgBox.MsgBox([mdlInfantImage].Err.Description, MsgBoxStyle.Critical, [mdlInfantImage].Err.Title)
            ' Focus moves to the control registered under the failing field name.
            CtlManager.FocusCtl([mdlInfantImage].Err.FieldName)
        ElseIf Not [mdlInfantImage].Commit() Then
            ErrorFound = True
            ' Commit can fail with Err left Nothing; then no message shows, but ErrorFound still
            ' blocks closing.
            If Not [mdlInfantImage].Err Is Nothing Then modMsgBox.MsgBox([mdlInfantImage].Err.Description, MsgBoxStyle.Critical, [mdlInfantImage].Err.Title)
        End If
        ' Runs on every path, so the screen mirrors the model after success or failure.
        CtlManager.SetScreenValues()
    End Sub
    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Call cmdApply_Click(Nothing, Nothing)
        If Not ErrorFound Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdBrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowse.Click
        Using dialog As New OpenFileDialog()
            Dim DialogResult As DialogResult = dialog.ShowDialog()
            If DialogResult = DialogResult.OK Then
                ' Only the selected path is stored; the file itself is not read here.
                txtFile.Text = dialog.FileName
            End If
        End Using
    End Sub

    Private Sub cmdView_Click(sender As System.Object, e As System.EventArgs) Handles cmdView.Click
        ' Uses the current text box path, whether saved or not.
        NNMMisc.DisplayFileWithIE(txtFile.Text)
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Images_Detail_Screen.htm")
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
