' Part of a partial class that supplies only an empty public constructor.
Namespace HL7
Partial Public Class clsHL7DataLoad
    Public Sub New()
    End Sub
End Class
End Namespace
