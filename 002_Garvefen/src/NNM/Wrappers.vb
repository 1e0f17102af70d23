Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM

''' <summary>
''' AutoDual gives COM callers a dual interface, so they can create this class and call ShowFrm
''' directly.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class wrapRptBatchNotes
    ''' <summary>
    ''' Opens the batch notes report form modally through modFormWrapper.ShowDialog and returns only
    ''' after that call ends.
    ''' </summary>
    Sub ShowFrm()
        Try
            modFormWrapper.ShowDialog(New frmBatchNotesReport)
        Catch ex As Exception
            ' Any exception from creating or showing the form is handled by GenericErrorPrompt, so
            ' it never propagates to the COM caller.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class

''' <summary>
''' Uses the same AutoDual exposure and error handling as the wrapper above.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class wrapNoteLineComments
    Sub ShowFrm(DoingForAll As Boolean)
        Try
            ' DoingForAll goes straight into the form's constructor; this method never reads it.
            modFormWrapper.ShowDialog(New frmNoteLineComments(DoingForAll))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class wrapGroupNoteComments
    Sub ShowFrm(DoingForAll As Boolean, noteLineType As String, commentGroupID As Integer)
        Try
            ' All three arguments pass unchanged into the form's constructor, with no checks here.
            modFormWrapper.ShowDialog(New frmGroupNoteComments(DoingForAll, noteLineType, commentGroupID))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class


End Namespace
