Namespace Flowsheet
''' <summary>
''' Document type codes of ListDocuments.DocTypeID that the flowsheet looks up ("FS", as
''' modHL7Interface and FlowsheetDocEngine write them).
''' </summary>
Public Class DocTypeCodes
    Public Const Flowsheet As String = "FS"
End Class
End Namespace
