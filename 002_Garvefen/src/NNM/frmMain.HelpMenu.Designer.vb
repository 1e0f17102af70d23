Namespace NNM
Partial Class frmMain
    Inherits Garvefen.NNM.frmNNMCfgBase

End Class
End Namespace
