Namespace NNM

''' <summary>
''' Base of the forms that work on one infant: holds the infant, the privilege check of
''' frmNNMBase, the optional per-infant feature lock, and the zoom that flowsheet dialogs follow.
''' </summary>
Public Class frmNNMPtBase
    Inherits frmNNMBase

    Private _infant As NNMInfant
    Private _featureLockInfantSpecific As Boolean = False
    Private _allowZooming As Boolean = False
    Private ReadOnly _zoomCtl As New C1.Win.TouchToolKit.C1Zoom

    Public Sub New()
        MyBase.New()
        _zoomCtl.ZoomPolicies.Add(New ZoomPolicy_ISOLabel)
        _zoomCtl.ZoomPolicies.Add(New ZoomPolicy_ISODateEdit)
        _zoomCtl.ZoomPolicies.Add(New ZoomPolicy_ISOTimeEdit)
    End Sub

    ''' <summary>
    ''' An empty or Nothing PermissionID gives full access without a privilege lookup.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant, ByVal PermissionID As String)
        Me.New()
        ResetSecurityLevel(PermissionID)
        _infant = Infant
    End Sub

    Public ReadOnly Property Infant() As NNMInfant
        Get
            Return _infant
        End Get
    End Property

    ''' <summary>
    ''' Replaces the infant after it has been reloaded, for example after its demographics changed.
    ''' </summary>
    Public Sub ResetInfant(ByVal Infant As NNMInfant)
        _infant = Infant
    End Sub

    Public ReadOnly Property UserID() As String
        Get
            Return NNMGlobals.CurrentUser.MedicalStaffID
        End Get
    End Property

#Region "Feature lock"
    ''' <summary>
    ''' The lock is held for this infant only, so other infants stay open to other users.
    ''' </summary>
    Public Property FeatureLockInfantSpecific() As Boolean
        Get
            Return _featureLockInfantSpecific
        End Get
        Set(ByVal value As Boolean)
            _featureLockInfantSpecific = value
        End Set
    End Property

    Protected Overrides ReadOnly Property FeatureLockInfant() As NNMInfant
        Get
            If FeatureLockInfantSpecific Then Return Infant
            Return Nothing
        End Get
    End Property

    Protected Overrides ReadOnly Property FeatureLockDeferred() As Boolean
        Get
            Return FeatureLockInfantSpecific AndAlso Infant IsNot Nothing AndAlso Infant.InfantModel.IsNewAndUncommited
        End Get
    End Property
#End Region

#Region "Zoom"
    ''' <summary>
    ''' The form's zoom control. Grids on the form follow its ZoomFactorChanged.
    ''' </summary>
    Public ReadOnly Property ZoomCtl() As C1.Win.TouchToolKit.C1Zoom
        Get
            Return _zoomCtl
        End Get
    End Property

    Public ReadOnly Property ZoomFactorCurrent() As Single
        Get
            Return _zoomCtl.ZoomFactor
        End Get
    End Property

    ''' <summary>
    ''' A zooming form opens at the user's current zoom factor (set on the flowsheet).
    ''' </summary>
    Public Property AllowZooming() As Boolean
        Get
            Return _allowZooming
        End Get
        Set(ByVal value As Boolean)
            _allowZooming = value
        End Set
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        If AllowZooming AndAlso Not DesignMode Then
            _zoomCtl.Target = Me
            If NNMGlobals.CurrentUser IsNot Nothing AndAlso NNMGlobals.CurrentUser.ZoomFactor <> 1 Then
                _zoomCtl.ZoomFactor = NNMGlobals.CurrentUser.ZoomFactor
            End If
        End If
        MyBase.OnLoad(e)
    End Sub
#End Region

End Class

End Namespace
