''' <summary>
''' Declares a public class that has no members of its own.
''' </summary>
Public Class NDPluginTODO

End Class
