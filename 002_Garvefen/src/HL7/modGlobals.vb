Imports Garvefen.HL7

Namespace HL7
    Public Module modGlobals
        ''' <summary>
        ''' Value for string consisting solely of chr(14)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ASCIISignatureLineMagicNumber As String = Chr(14)
        ''' <summary>
        ''' Module fields are process-wide: every hospital interface and thread shares these values.
        ''' </summary>
        Public gbConnectionString As String
        Public gbADO As HL7ADO
        Public ShutdownInterfaceProcess As ShutdownInterfaceProcess
    End Module
End Namespace
