''' <summary>The start of the SQL Processor: its Sub Main, NNM.modSQLProcessor.Main, in the library.</summary>
Module SQLProcessorStart
    <STAThread>
    Public Sub Main()
        Garvefen.NNM.modSQLProcessor.Main()
    End Sub
End Module
