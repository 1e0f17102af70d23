Namespace NNM

Partial Class frmNNMBase
    Inherits System.Windows.Forms.Form

End Class

End Namespace
