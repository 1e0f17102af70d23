' Keeps named string settings in memory and mirrors them to an XML file named
' nnmworkstationconfig.txt inside the folder given by FilePath. Each setting becomes one child
' element of a ConfigSettings root, with the element name as the setting name and the inner text
' as its value. Setting FilePath loads an existing file or writes a new one, and every change made
' through the indexer saves the whole list again.
Imports System.Xml

Namespace NNM
<ComClass(NNMWorkstationConfigFile.ClassID, NNMWorkstationConfigFile.InterfaceID, NNMWorkstationConfigFile.EventsID)> _
Public Class NNMWorkstationConfigFile

    Friend Const ClassID As String = "B46E0E5F-43DE-4C64-A799-BC195BBB7EE2"
    Friend Const InterfaceID As String = "D43D64B1-224E-4FB6-9DF8-D26326C7FB5D"
    Friend Const EventsID As String = "C241C315-D401-429D-9DD9-AAE05D612F4B"

    Private doc As XmlDocument
    Private _filePath As String = ""
    Private Const fileName As String = "nnmworkstationconfig.txt"
    Public Const SETTING_VB6DebugMode = "VB6DebugMode"

    ''' <summary>
    ''' Reading a missing name is not side-effect free: it adds an empty entry and saves the file.
    ''' </summary>
    Default Public Property ConfigItem(ByVal settingName As String) As String
        Get
            'Search through list looking for required setting
            For Each settingI As isoListItem In settings
                ' Matching ignores case, so "VB6DebugMode" finds a stored "vb6debugmode"; the
                ' first match wins.
                If settingI.Text.ToLower = settingName.ToLower Then
                    Return settingI.Value
                End If
            Next

            'Item doesn't exist then add it and save file
            settings.Add(New isoListItem("", settingName))
            SaveConfigFile()
            Return ""
        End Get
        Set(ByVal value As String)
            'Search through list looking for required setting
            For Each settingI As isoListItem In settings
                If settingI.Text.ToLower = settingName.ToLower Then
                    settingI.Value = value
                    SaveConfigFile()
                    Return
                End If
            Next

            'Item doesn't exist then add it and save file
            settings.Add(New isoListItem(value, settingName))
            SaveConfigFile()
        End Set
    End Property

    Public Property FilePath As String
        Get
            Return _filePath
        End Get
        Set(ByVal value As String)
            _filePath = value

            ' A missing file is created from the current in-memory settings, while an existing
            ' file replaces them.
            If Not New IO.FileInfo(_filePath & "\" & fileName).Exists Then
                SaveConfigFile()
            Else
                ReadConfigFile()
            End If
        End Set
    End Property

    'Important public properties
    Private _allowSaving As Boolean = True

    ''' <summary>
    ''' ReadConfigFile replaces this collection, so references taken before a load no longer see the
    ''' current settings.
    ''' </summary>
    Public settings As New isoCollection(Of isoListItem)

    Public Sub New()
        _allowSaving = True
        If New IO.FileInfo(_filePath & "\" & fileName).Exists Then ReadConfigFile()
    End Sub

    Public Sub New(ByVal AllowSaving As Boolean)
        Me.New()
        _allowSaving = AllowSaving
        ' Assigning through the property, not the field, is what loads or creates the file in the
        ' working directory.
        Me.FilePath = System.IO.Directory.GetCurrentDirectory
    End Sub

    Private Sub ReadConfigFile()
        doc = New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(_filePath & "\" & fileName)
        settings = New isoCollection(Of isoListItem)
        ' Only children of the document's first child node are read, one setting per element.
        For Each rootnode As XmlNode In doc.ChildNodes(0).ChildNodes
            settings.Add(New isoListItem(rootnode.InnerText, rootnode.Name))
        Next
    End Sub

    Private Sub SaveConfigFile()
        Try
            ' When saving is off or no path is set, changes stay in memory only.
            If _allowSaving = False Then Exit Sub
            If _filePath = "" Then Exit Sub
            doc = New XmlDocument

            Dim root As XmlNode = doc.CreateElement("ConfigSettings")
            doc.AppendChild(root)
            For Each ln As isoListItem In settings
                Dim CFG As XmlElement = cdaModule.XMLHelpers.CreateElementWithInnerText(doc, ln.Text, ln.Value, False)
                root.AppendChild(CFG)
            Next

            doc.Save(_filePath + "\" + fileName)
        Catch UAEx As UnauthorizedAccessException
            Throw UAEx
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class
End Namespace
