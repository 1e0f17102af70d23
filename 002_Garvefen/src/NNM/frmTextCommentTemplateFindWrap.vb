Option Strict On
Option Explicit On

Imports Garvefen.NNM
Imports System.Runtime.InteropServices

Namespace NNM

    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class frmTextCommentTemplateFindWrap

        Public Function ShowFrm(ShowForCurrentUser As Boolean,
                                ShowForGlobal As Boolean) As String

            Try

                Dim frm As frmTextCommentTemplateFind = New frmTextCommentTemplateFind()
                frm.ShowForCurrentUser = ShowForCurrentUser
                frm.ShowForGlobal = ShowForGlobal
                frm.ShowInsertButton = False
                FormWrapperOnly.modFormWrapper.ShowDialog(frm)

                ' A Nothing TemplateText becomes an empty string, so callers get Nothing only from
                ' the error path below.
                Return If(frm.TemplateText, "")
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
                Return Nothing
            End Try

        End Function
    End Class

End Namespace
