' Base form that gates its own display on a permission ID and gives every screen an F1 help key.
' SecurityLevel looks up the privilege level lazily and caches it until ResetSecurityLevel clears
' the cache. SetVisibleCore reads that level whenever the form is asked to show. The KeyDown
' handler depends on KeyPreview being set in the constructor.
Namespace NNM

Public Class frmNNMBase
    Private _securityLevel As UserRoles.NNMPrivilegeSecuirtyLevel
    ''' <summary>
    ''' Tells SecurityLevel whether _securityLevel already holds a looked-up value;
    ''' ResetSecurityLevel clears it so the next read queries again.
    ''' </summary>
    Private _securityLevelFound As Boolean = False
    Private _permissionID As String

    Protected Property PermissionID() As String
        Get
            Return _permissionID
        End Get
        Set(value As String)
            _permissionID = value
        End Set
    End Property

    Public Overridable ReadOnly Property SecurityLevel() As UserRoles.NNMPrivilegeSecuirtyLevel
        Get
            ' The lookup runs at most once between resets, so repeated reads (for example, from
            ' SetVisibleCore) do not hit NNMPrivileges again.
            If Not _securityLevelFound Then
                ' A form with no permission ID is not gated and is treated as full access.
                If String.IsNullOrEmpty(PermissionID) Then
                    _securityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel
                Else
                    _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(PermissionID)
                End If
                _securityLevelFound = True
            End If
            Return _securityLevel
        End Get
    End Property

    'If user active user changes this allow form class know.  At time of writing, no method of active
    'user changing is implemented, but anticipate it may change in the future
    Public Sub ResetSecurityLevel(newPermissionID As String)
        ' Clearing the flag before storing the new ID forces the next SecurityLevel read to look
        ' up the level for newPermissionID instead of returning the cached one.
        _securityLevelFound = False
        PermissionID = newPermissionID
    End Sub

    Public Sub New()
        ' KeyPreview lets the form receive KeyDown before the focused child control, so F1 works
        ' wherever focus is.
        KeyPreview = True
    End Sub

    Public Sub New(PermissionID As String)
        Me.New()
        _permissionID = PermissionID
    End Sub

    Protected Overrides Sub SetVisibleCore(value As Boolean)
        ' The check is skipped in the designer so the form can render there.
        If Not DesignMode Then
            ' Only a show request (value True) with NoAccessLevel and a non-empty ID is blocked;
            ' the base call is skipped so the form never appears, and Abort tells a ShowDialog
            ' caller why.
            If value AndAlso SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel AndAlso _permissionID <> "" Then
                NNMPrivileges.DisplayPermissionDenied(_permissionID)
                DialogResult = DialogResult.Abort
                Return
            End If
        End If
        MyBase.SetVisibleCore(value)
    End Sub

    Private Sub frmNNMBase_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' The search covers nested containers, and the first control named cmdHelp must be a
            ' Button for the cast to succeed.
            Dim helpButtonCollection = Controls.Find("cmdHelp", True)
            If Not helpButtonCollection Is Nothing AndAlso helpButtonCollection.Count > 0 Then CType(helpButtonCollection(0), Button).PerformClick() Else modMsgBox.MsgBox("No help available for this screen", MsgBoxStyle.OkOnly, "Help")
        End If
    End Sub

End Class

End Namespace
