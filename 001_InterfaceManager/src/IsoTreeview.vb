' TreeView that keeps left-button double-clicks from reaching the base control's handling.
Imports System.Windows.Forms

Public Class IsoTreeView
    Inherits TreeView

    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg


            ' 515 is WM_LBUTTONDBLCLK; exiting before MyBase.WndProc skips the default
            ' double-click expand/collapse.
            Case 515
                m.Result = IntPtr.Zero

                Exit Sub

        End Select
        MyBase.WndProc(m)
    End Sub
End Class
