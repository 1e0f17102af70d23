Namespace NNM
' The System menu's log viewers: each is the code-list grid over its log table, read-only.

''' <summary>The event log that NNMEventLogger writes.</summary>
Public Class frmNNMEventLog
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("EventLog", "EventDateTime", "Event Log")
        PermissionID = "frmEventLog"
        SetReadOnly()
    End Sub
End Class

''' <summary>The critical errors that modError logs.</summary>
Public Class frmCriticalErrorLog
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("CriticalErrorLog", "ErrorDateTime", "Critical Error Log")
        SetReadOnly()
    End Sub
End Class

''' <summary>The database updates that GenericADO records.</summary>
Public Class frmDbUpdateHistory
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("DatabaseUpdateHistory", "StartDateTime", "Database Update History")
        SetReadOnly()
    End Sub
End Class

''' <summary>The clinical data menu: which forms it offers, their names, where and in what order.</summary>
Public Class frmClinicalDataMenuSetup
    Inherits frmCodeListEditor
    Public Sub New()
        MyBase.New("ClinicalDataMenu", "ClinicalDataMenuID", "Clinical Data Menu Setup")
        PermissionID = "frmClinicalDataMenuSetup"
    End Sub
End Class
End Namespace
