Namespace NNM

''' <summary>
''' Feature locks and the title-bar X, shared by the patient and configuration base forms.
''' </summary>
Partial Public Class frmNNMBase

    Private _supportsFeatureLock As Boolean = False
    Private _featureLockName As String = Nothing
    Private _userClickedXButton As Boolean = False

    ''' <summary>
    ''' When set (in the constructor), the feature lock is taken as the form loads and released as
    ''' it closes. A form that cannot get the lock shows why and closes as Cancel.
    ''' </summary>
    Public Property SupportsFeatureLock() As Boolean
        Get
            Return _supportsFeatureLock
        End Get
        Set(ByVal value As Boolean)
            _supportsFeatureLock = value
        End Set
    End Property

    ''' <summary>
    ''' The FeatureLocks name; the form's Name when none is given.
    ''' </summary>
    Public Property FeatureLockName() As String
        Get
            If String.IsNullOrEmpty(_featureLockName) Then Return Me.Name
            Return _featureLockName
        End Get
        Set(ByVal value As String)
            _featureLockName = value
        End Set
    End Property

    ''' <summary>
    ''' The infant a patient-scoped lock is held for; Nothing for a feature-wide lock.
    ''' </summary>
    Protected Overridable ReadOnly Property FeatureLockInfant() As NNMInfant
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' A new infant that is not saved yet has no lock to take; the form takes it on its first save.
    ''' </summary>
    Protected Overridable ReadOnly Property FeatureLockDeferred() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        If SupportsFeatureLock AndAlso Not DesignMode AndAlso Not FeatureLockDeferred Then
            Dim lockMsg As String = Nothing
            Dim gotLock As Boolean
            If FeatureLockInfant Is Nothing Then
                gotLock = FeatureLocks.SetLock(FeatureLockName, lockMsg)
            Else
                gotLock = FeatureLocks.SetLock(FeatureLockName, lockMsg, FeatureLockInfant, Me.Text)
            End If
            If Not gotLock Then
                modMsgBox.MsgBox(lockMsg, MsgBoxStyle.OkOnly, "Locked")
                ' Not locked by this form, so nothing is released on close.
                SupportsFeatureLock = False
                DialogResult = DialogResult.Cancel
                BeginInvoke(New MethodInvoker(AddressOf Close))
            End If
        End If
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        ' Mono's Form.Dispose(False), run by the finalizer on a closed form left undisposed (a dialog after
        ' ShowDialog) or on a message box it owns, lays the form out again with its fonts maybe already finalized
        ' (GDI+ InvalidParameter on the finalizer thread ends the program). So the closed form is kept from the
        ' finalizer, and its closed owned forms are let go here, while the form is whole.
        GC.SuppressFinalize(Me)
        For Each owned As Form In OwnedForms
            If Not owned.Visible Then owned.Owner = Nothing
        Next
        ' Released only while this user and workstation still hold it, so a lock an administrator
        ' overrode, or one the form never took, is left alone.
        If SupportsFeatureLock AndAlso Not DesignMode Then
            If FeatureLockInfant Is Nothing Then
                If FeatureLocks.EnsureIStillHaveLock(FeatureLockName) Then FeatureLocks.ReleaseMyLock(FeatureLockName)
            Else
                If FeatureLocks.EnsureIStillHaveLock(FeatureLockName, FeatureLockInfant) Then FeatureLocks.ReleaseMyLock(FeatureLockName, FeatureLockInfant)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Notes a close from the title-bar X (or Alt+F4 or the system menu) before FormClosing runs.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_SYSCOMMAND As Integer = &H112
        Const SC_CLOSE As Integer = &HF060
        If m.Msg = WM_SYSCOMMAND AndAlso (m.WParam.ToInt32() And &HFFF0) = SC_CLOSE Then
            _userClickedXButton = True
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' A form that supplies its own GiveXButtonErrorMessage refuses the title-bar X: the close is
    ''' cancelled and the message shown. Other forms close as usual.
    ''' </summary>
    Protected Overridable Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing AndAlso _userClickedXButton Then
            _userClickedXButton = False
            If Me.GetType().GetMethod("GiveXButtonErrorMessage").DeclaringType IsNot GetType(frmNNMBase) Then
                e.Cancel = True
                GiveXButtonErrorMessage()
            End If
        End If
    End Sub

    Public Overridable Sub GiveXButtonErrorMessage()
    End Sub

End Class

End Namespace
