' Template contract: description, accumulated error messages, template IDs, and copying its errors
' into a CDADocument's collection, reported as a Boolean.
Option Strict On
Option Explicit On

Namespace cdaModule
    Public Interface ICDATemplate
        Property TemplateDescription() As String
        Property errorMsgs() As String()
        Sub AddTemplateId(ByVal id As String)
        Sub AddErrorMsg(ByVal errorMsg As String, ByVal programmerOnly As Boolean)
        Function RollErrorsToDocumentErrorCollection(ByVal doc As CDADocument) As Boolean
    End Interface
End Namespace
