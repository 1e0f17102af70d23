''' <summary>
''' Holds item definitions for one section and checks them against the shared ConfigCollection,
''' reporting the first setting that fails.
''' </summary>
Public Class ConfigSection
    Public Property SectionPath As String
    Public Property HelpPath As String
    Public Config As ConfigCollection
    Public Property Defs As New isoCollection(Of ConfigItemDefBase)

    Public Sub New(ByVal config As ConfigCollection, ByVal path As String, ByVal helpPath As String)
        Me.Config = config
        Me.SectionPath = path
        Me.HelpPath = helpPath
    End Sub

    ''' <summary>
    ''' Walks Defs in order, skipping definitions without Validate, and returns at the first
    ''' failure; failField is set only on failure, while failMsg comes from the item's own Validate.
    ''' </summary>
    Public Function Validate(ByRef failMsg As String, ByRef failField As String) As Boolean
        For Each d In Defs
            If d.Validate IsNot Nothing Then
                If Not Config.Item(d.SettingName).Validate(failMsg) Then
                    failField = d.SettingName
                    Return False
                End If
            End If
        Next
        Return True
    End Function
End Class
