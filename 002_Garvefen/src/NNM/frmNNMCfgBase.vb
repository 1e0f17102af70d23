Namespace NNM

''' <summary>
''' Base of the set-up and list forms that are not tied to an infant; adds nothing to the
''' privilege check and feature lock of frmNNMBase.
''' </summary>
Public Class frmNNMCfgBase
    Inherits frmNNMBase

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' An empty PermissionID gives full access without a privilege lookup.
    ''' </summary>
    Public Sub New(ByVal PermissionID As String)
        MyBase.New(PermissionID)
    End Sub

End Class

End Namespace
