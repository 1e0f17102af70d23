Namespace NNM
Partial Public Class NNMUpdate
    ''' <summary>
    ''' Const is copied into calling code, so changing it requires rebuilding callers.
    ''' </summary>
    Public Const DBUPGRADEPASSWORD As String = "<DB_UPGRADE_PASSWORD>"
    'if we have an upgrade problem we set it to true and the program quits
    Public Shared UpdateProblem As Boolean = False

End Class

End Namespace
