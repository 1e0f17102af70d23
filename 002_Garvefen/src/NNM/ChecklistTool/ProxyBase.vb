' Holds a general Form in Frm with the shared Show and Dispose logic, hidden from COM. This class
' never assigns Frm, so a subclass has to set it before Show is called. Dispose tolerates Frm
' being Nothing or already disposed.
Namespace NNM.ChecklistTool
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ProxyBase
        Implements IDisposable

#Region "Implement resource cleanup interface"

        Public Sub Dispose() Implements IDisposable.Dispose

            ' destroy the form if it still exists
            If Frm IsNot Nothing AndAlso Not Frm.IsDisposed Then
                Frm.Close()
                Frm.Dispose()
                Frm = Nothing
            End If

            ' release resources
            System.GC.Collect()

        End Sub

#End Region

#Region "Accessible features"

        Public Overridable Sub Show(Optional ByVal mode As Integer = 0)
            If mode = 1 Then
                Frm.ShowDialog()
            Else
                Frm.Show()
            End If
        End Sub

#End Region

#Region "Internal instance variables"

        ' private data members
        Protected Frm As Windows.Forms.Form

#End Region

    End Class
End Namespace
