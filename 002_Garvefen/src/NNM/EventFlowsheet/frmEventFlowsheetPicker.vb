' Provides a dialog for starting a new event flowsheet entry for an infant. The shared factory
' fills a model with the current server date and time, the event type and the linked ID, shows the
' dialog, and returns the model only when it closes with OK. The constructor binds the controls to
' model fields through the control manager, then fills the event type list. Save copies the screen
' values into the model, validates them and commits. Cancel removes or reverts the entry.
Imports Garvefen.NNM.EventFlowsheet

Namespace NNM.EventFlowsheet
Public Class frmEventFlowsheetPicker
    Inherits frmNNMPtBase

    Private CtlManager As NNMCtlManager

    ''' <summary>
    ''' Casts the control manager's entity, so it is only usable after the constructor assigns
    ''' Entity.
    ''' </summary>
    Private ReadOnly Property mdl As mdlEventFlowsheet
        Get
            Return CType(CtlManager.Entity, mdlEventFlowsheet)
        End Get
    End Property

    Public Shared Function NewEventFlowsheet(Infant As NNMInfant, Optional EventType As String = Nothing, Optional LinkedID As String = Nothing) As mdlEventFlowsheet

        ' One server timestamp supplies both StartDate and StartTime, so the two fields agree.
        Dim startdtm = ICLADO.SQLServerDateTime  'now
        Dim mdl As mdlEventFlowsheet = mdlEventFlowsheet.CreateEventFlowsheet(Infant)
        mdl.FieldStr("EventType") = EventType
        mdl.FieldDate("StartDate") = startdtm.Date
        mdl.FieldStr("StartTime") = startdtm.ToStrISOTimeFmt
        mdl.FieldStr("LinkedID") = LinkedID

        Using d As New frmEventFlowsheetPicker(mdl)
        ' Only cmdSave sets OK, after a successful commit; Cancel and Abort both make the caller
        ' get Nothing.
        If d.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return mdl
        Else
            Return Nothing
        End If
        End Using

    End Function

    Public Property EventID As Integer

    Public Sub New(mdl As mdlEventFlowsheet)
        MyBase.New(CType(mdl.Infant, NNMInfant), "frmEventFlowsheet")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CtlManager = New NNMCtlManager(Me)

        With CtlManager
            .AddCtlStrategy(New CtlStrategyDate("StartDate", dtStartDate))
            .AddCtlStrategy(New CtlStrategyTime("StartTime", tmStartTime))
            .AddCtlStrategy(New CtlStrategyComboBox("EventType", cmbEventType))

            .AddEditLockedField("EventType")

        End With

        ' AND binds tighter than OR, so the list holds active codes other than procedure and task,
        ' plus the model's own EventType even if it is inactive or excluded, so a preset value can
        ' still be shown.
        FillComboBoxSQL(cmbEventType, "SELECT EventType, CodeDescription FROM EventFlowsheetCodes WHERE active = 1 AND EventType NOT IN ( 'procedure', 'task' ) or EventType = " &
                        SQLStr(mdl.FieldStr("EventType")),
                        "CodeDescription",
                        "EventType")

        CtlManager.Entity = mdl
    End Sub

    Private Sub frmEventFlowsheetPicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only full access allows editing and saving; any other level opens the entry read-only.
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            CtlManager.EnableInputs()
            cmdSave.Enabled = True
        Else
            CtlManager.DisableInputs()
            cmdSave.Enabled = False
        End If
    End Sub


    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        ' A new, uncommitted entry is deleted so that cancelling leaves no record; an existing one
        ' has its edits rolled back.
        If mdl.IsNewAndUncommited Then
            mdl.Delete()
        Else
            mdl.RejectChanges()
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        CtlManager.GetScreenValues()
        ' On validation failure the model must report an error naming the field to focus; a
        ' failure with no error is treated as a broken contract.
        If Not mdl.ValidateEntryForCommit() Then
            If mdl.HasError Then
                CtlManager.FocusCtl(mdl.Err.FieldName)
                MsgBox(mdl.Err.Description, vbExclamation, mdl.Err.Title)
                Return
            Else
                Throw New Exception("There was a problem in validating the commit of an entry but no error was returned by the model.")
            End If
        End If

        If mdl.Commit Then
            ' EventFlowsheetID is read only after Commit, so callers can get the new entry's ID
            ' from EventID.
            EventID = mdl.FieldInt("EventFlowsheetID")
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            If mdl.HasError Then
                MsgBox(mdl.Err.Description & vbCrLf & vbCrLf & "When you press OK you will exit from the screen.", vbExclamation, mdl.Err.Title)
                ' Abort signals that the commit failed, and the factory then returns Nothing.
                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Close()
            Else
                Throw New Exception("There was a problem committing the entry but no error was returned by the model.")
            End If
        End If

    End Sub
End Class
End Namespace
