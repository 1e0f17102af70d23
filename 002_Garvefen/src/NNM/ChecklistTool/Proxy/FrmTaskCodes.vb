' Wraps a ChecklistTool.FrmTaskCodes form for COM callers in the same way as the task wrapper. The
' constructor creates the form, DoAudit and IsReadOnly read and write it through CodeForm, Show
' displays it, and Dispose closes and releases it. Frm is Nothing after Dispose, so the properties
' and Show work only before that.
Namespace NNM.ChecklistTool.Proxy
    <ComClass(FrmTaskCodes.ClassID, FrmTaskCodes.InterfaceID, FrmTaskCodes.EventsID)>
    Public Class FrmTaskCodes
        Implements IDisposable

#Region "COM GUIDs"

        Friend Const ClassID As String = "D9C4482F-C569-48d2-B775-A2EC23B1E3D3"
        Friend Const InterfaceID As String = "3FCA2106-55FB-44da-98B1-09462F7E3620"
        Friend Const EventsID As String = "AB8980D6-47DF-44f2-BDA8-0D2AB905EF6F"

#End Region

#Region "Implement resource cleanup interface"

        ''' <summary>
        ''' A form that is already disposed, or a repeated call, skips straight to the forced
        ''' garbage collection.
        ''' </summary>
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

        Public Property DoAudit() As Boolean
            Get
                DoAudit = CodeForm.DoAudit
            End Get
            Set(ByVal bNewValue As Boolean)
                CodeForm.DoAudit = bNewValue
            End Set
        End Property

        Public Property IsReadOnly() As Boolean
            Get
                IsReadOnly = CodeForm.IsReadOnly
            End Get
            Set(ByVal bNewValue As Boolean)
                CodeForm.IsReadOnly = bNewValue
            End Set
        End Property

        ''' <summary>
        ''' Mode 1 blocks until the form closes; any other value returns immediately after showing
        ''' it.
        ''' </summary>
        Public Overridable Sub Show(Optional ByVal mode As Integer = 0)
            If mode = 1 Then
                Frm.ShowDialog()
            Else
                Frm.Show()
            End If
        End Sub
#End Region

#Region "Internal classes and instance"

        Private ReadOnly Property CodeForm() As ChecklistTool.FrmTaskCodes
            Get
                CodeForm = Frm
            End Get
        End Property

#End Region

#Region "Data members"

        Protected Frm As ChecklistTool.FrmTaskCodes

#End Region

#Region "Class instantiation/destruction"

        Public Sub New()
            ' Uses the form's parameterless constructor and, unlike the task wrapper, sets no
            ' width here.
            Frm = New ChecklistTool.FrmTaskCodes
        End Sub

#End Region

    End Class
End Namespace
