Namespace NNM
Partial Class frmMain
    Inherits frmNNMCfgBase

End Class
End Namespace
