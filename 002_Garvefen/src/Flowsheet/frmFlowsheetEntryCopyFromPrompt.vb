' Lets the user start a new flowsheet entry either blank or copied forward from an earlier
' committed entry. On load it scans the master's rows once and keeps up to three candidates: the
' last committed entry overall, the last one by someone of the current user's staff type, and the
' last one by the current user. Each candidate enables and labels its radio button. In O2-detail
' mode, candidates with an empty O2Mode are dropped, and copying goes through the source entry's
' O2 record into a separate O2 master. With no rows, the form picks "none" and completes itself at
' once.
Namespace Flowsheet
Public Class frmFlowsheetEntryCopyFromPrompt
    Private Property currentMst As mstFlowsheet
    Private Property anyOneEntry As mdlFlowsheet = Nothing
    Private Property staffTypeEntry As mdlFlowsheet = Nothing
    Private Property myOwnEntry As mdlFlowsheet = Nothing
    Private Property IsO2Detail As Boolean = False
    Private Property o2Mst As mstFlowsheet
    ''' <summary>
    ''' Starts True and is set False only by the "none" option, so callers can read it after the
    ''' form closes to tell a blank start from a copy.
    ''' </summary>
    Public Property o2Copied As Boolean = True

    ''' <summary>
    ''' In O2 mode o2Mst is dereferenced whenever a copy option is chosen, so it needs a value
    ''' there.
    ''' </summary>
    Sub New(ByVal mst As mstFlowsheet, Optional ByVal isO2detail As Boolean = False, Optional o2Mst As mstFlowsheet = Nothing)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        Me.IsO2Detail = isO2detail
        Me.o2Mst = o2Mst
        Me.currentMst = mst
    End Sub

    Private Sub frmFlowsheetEntryCopyFromPrompt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mirrors IsO2Detail and only selects which label format is used below.
        Dim o2Entry As Boolean = False
        If Me.IsO2Detail Then
            o2Entry = True
        End If
        Me.rbStaffType.Text = "Most Recent From " + NNM.NNMGlobals.CurrentUser.StaffTypeID
        If (currentMst.Count > 0) Then
            ' Walking backward with the Is Nothing guards means each slot keeps the match nearest
            ' the end of the view; Item(i) and DataView(i) are read with the same index, so they
            ' are treated as the same row.
            For i As Integer = Me.currentMst.DataView.Count - 1 To 0 Step -1

                ' New, uncommitted entries are skipped so a draft is never offered as a copy
                ' source.
                If currentMst.Item(i).IsNewAndUncommited = False Then
                    If anyOneEntry Is Nothing Then
                        Me.anyOneEntry = Me.currentMst.Item(i)
                    End If
                    ' An entry written by the current user also matches here, so one row can fill
                    ' more than one slot.
                    If NNMMedStaff.GetStaffType(Me.currentMst.DataView(i)("UpdatedBy").ToString) = NNM.NNMGlobals.CurrentUser.StaffTypeID Then
                        If staffTypeEntry Is Nothing Then
                            Me.staffTypeEntry = Me.currentMst.Item(i)
                        End If
                    End If
                    If Me.currentMst.DataView(i)("UpdatedBy").ToString = NNM.NNMGlobals.CurrentUser.MedicalStaffID Then
                        If myOwnEntry Is Nothing Then
                            Me.myOwnEntry = Me.currentMst.Item(i)
                        End If
                    End If
                End If
            Next

            ' Filtering runs after the scan, so a slot whose latest entry has a blank O2Mode
            ' becomes empty instead of falling back to an older entry that has one.
            If Me.IsO2Detail Then
                If Not anyOneEntry Is Nothing AndAlso anyOneEntry.FieldStr("O2Mode") = "" Then
                    anyOneEntry = Nothing
                End If

                If Not Me.staffTypeEntry Is Nothing AndAlso Me.staffTypeEntry.FieldStr("O2Mode") = "" Then
                    Me.staffTypeEntry = Nothing
                End If

                If Not Me.myOwnEntry Is Nothing AndAlso Me.myOwnEntry.FieldStr("O2Mode") = "" Then
                    Me.myOwnEntry = Nothing
                End If

            End If

            ' A found entry is shown as "<O2Mode> at <time> by <user>" in O2 mode or "Entry at
            ' <time> by <user>" otherwise; a missing one disables its radio button.
            If Not Me.anyOneEntry Is Nothing Then
                Me.rbAnyUser.Enabled = True
                If o2Entry Then
                    Me.lblAnyUser.Text = anyOneEntry.FieldStr("O2Mode") + " at " + Me.anyOneEntry.FieldDate("DataTime").ToStrISOTimeFmt + " by " + Me.anyOneEntry.FieldStr("UpdatedBy")
                Else
                    Me.lblAnyUser.Text = "Entry at " + Me.anyOneEntry.FieldDate("DataTime").ToStrISOTimeFmt + " by " + Me.anyOneEntry.FieldStr("UpdatedBy")
                End If
            Else
                Me.rbAnyUser.Enabled = False
                Me.lblAnyUser.Text = "No entries to choose from"
            End If

            If Not Me.staffTypeEntry Is Nothing Then
                Me.rbStaffType.Enabled = True
                If o2Entry Then
                    Me.lblStaffType.Text = Me.staffTypeEntry.FieldStr("O2Mode") + " at " + Me.staffTypeEntry.FieldDate("DataTime").ToStrISOTimeFmt + " by " + Me.staffTypeEntry.FieldStr("UpdatedBy")
                Else
                    Me.lblStaffType.Text = "Entry at " + Me.staffTypeEntry.FieldDate("DataTime").ToStrISOTimeFmt + " by " + Me.staffTypeEntry.FieldStr("UpdatedBy")
                End If
            Else
                Me.rbStaffType.Enabled = False
                Me.lblStaffType.Text = "No entries to choose from"
            End If

            If Not Me.myOwnEntry Is Nothing Then
                Me.rbCurrentUser.Enabled = True
                If o2Entry Then
                    Me.lblCurrentUser.Text = Me.myOwnEntry.FieldStr("O2Mode") + " at " + Me.myOwnEntry.FieldDate("DataTime").ToStrISOTimeFmt + " by " + Me.myOwnEntry.FieldStr("UpdatedBy")
                Else
                    Me.lblCurrentUser.Text = "Entry at " + Me.myOwnEntry.FieldDate("DataTime").ToStrISOTimeFmt + " by " + Me.myOwnEntry.FieldStr("UpdatedBy")
                End If
            Else
                Me.rbCurrentUser.Enabled = False
                Me.lblCurrentUser.Text = "No entries to choose from"
            End If

        Else
            ' With no rows there is nothing to copy, so the OK handler is run directly, which
            ' creates a blank entry and closes the form during Load.
            Me.rbNone.Checked = True
            Me.cmdOK_Click(Me.cmdOK, EventArgs.Empty)
        End If
    End Sub


    ''' <summary>
    ''' Each radio button is tested on its own. In O2 mode the source entry's O2 grid is loaded
    ''' before its o2Record is copied into o2Mst.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If Me.rbNone.Checked Then
            If Me.IsO2Detail Then
                ' In O2 mode "none" adds a blank O2 record to the current entry instead of
                ' creating a new flowsheet entry.
                CType(Me.currentMst.CurrentEntry, mdlFlowsheetVitals2).NewO2(CType(Me.currentMst.CurrentEntry, mdlFlowsheetVitals2).O2GridDef)
                Me.o2Copied = False
            Else
                Me.currentMst.NewEntry()
                Me.o2Copied = False
            End If

        End If

        If Me.rbAnyUser.Checked Then
            If Me.IsO2Detail Then
                CType(Me.anyOneEntry, mdlFlowsheetVitals2).LoadO2(CType(Me.anyOneEntry, mdlFlowsheetVitals2).O2GridDef)
                Me.o2Mst.NewCopyForwardEntry(CType(Me.anyOneEntry, mdlFlowsheetVitals2).o2Record)
            Else
                Me.currentMst.NewCopyForwardEntry(Me.anyOneEntry)
            End If

        End If

        If Me.rbStaffType.Checked Then

            If Me.IsO2Detail Then
                CType(Me.staffTypeEntry, mdlFlowsheetVitals2).LoadO2(CType(Me.staffTypeEntry, mdlFlowsheetVitals2).O2GridDef)
                Me.o2Mst.NewCopyForwardEntry(CType(Me.staffTypeEntry, mdlFlowsheetVitals2).o2Record)
            Else
                Me.currentMst.NewCopyForwardEntry(Me.staffTypeEntry)
            End If
        End If

        If Me.rbCurrentUser.Checked Then
            If Me.IsO2Detail Then
                CType(Me.myOwnEntry, mdlFlowsheetVitals2).LoadO2(CType(Me.myOwnEntry, mdlFlowsheetVitals2).O2GridDef)
                Me.o2Mst.NewCopyForwardEntry(CType(Me.myOwnEntry, mdlFlowsheetVitals2).o2Record)
            Else
                Me.currentMst.NewCopyForwardEntry(Me.myOwnEntry)
            End If

        End If

        ' The form closes whatever the choice; if no radio button is checked, nothing is created.
        Me.Close()
    End Sub


End Class
End Namespace
