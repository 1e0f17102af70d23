' Holds the current NNMUser, whose staff ID the audit event calls record.
Namespace NNM

Public Module NNMGlobals
    Public Property CurrentUser As NNMUser
End Module
End Namespace
