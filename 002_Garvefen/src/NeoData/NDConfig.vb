' Reads settings from two places. InteropSetting loads the InteropSettings table once into a
' module-level cache, then looks names up without regard to case. NDConfigDefinition.Load reads a
' config file that is either plain XML or encrypted, parses it, and stores its root element in
' RootNode.
Namespace NeoData
Module NDConfig
    Private _dtInteropSettings As DataTable = Nothing
    Private Property DtInteropSettings() As DataTable
        Get
            Return _dtInteropSettings
        End Get
        Set(value As DataTable)
            _dtInteropSettings = value
        End Set
    End Property

    Public Function InteropSetting(Cn As IDbConnection, Name As String) As String
        ' Filled only on the first call and never cleared here, so database changes made after
        ' that are not seen.
        If DtInteropSettings Is Nothing Then
            If EnsureCnOpen(Cn, False) Then
                CreateDaAndFillDs(Nothing, Cn, "SELECT Setting, CurrentValue FROM InteropSettings", DaCommands.dacNone, True, DtInteropSettings, CnGetTransaction(Cn), False)
            Else
                Throw New ExceptionDBUnavailable(Cn)
            End If
        End If

        Dim drSetting As DataRow = Nothing
        For Each dr As DataRow In DtInteropSettings.Rows
            ' The match ignores case, and the first matching row wins if a name appears twice.
            If DbStr(dr("Setting")).ToLower = Name.ToLower Then
                drSetting = dr
                Exit For
            End If
        Next

        If drSetting IsNot Nothing Then
            Return DbStr(drSetting("CurrentValue"))
        Else
            Throw New ArgumentException(Name & " is not within the settings table.")
        End If
    End Function

End Module

Public Class NDConfigDefinition
    Inherits ConfigCollectionXML

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Returns True or throws. The file is opened with ReadWrite sharing, so it can be read while
    ''' another process has it open, and it must hold at least nine bytes, because those are indexed
    ''' directly.
    ''' </summary>
    Public Function Load(CFGPath As String) As Boolean
        Dim XMLr As System.Xml.XmlTextReader = Nothing
        Dim fs As System.IO.FileStream = System.IO.File.Open(CFGPath, System.IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
        Dim fileLen As Integer
        Dim br As New System.IO.BinaryReader(fs)
        fileLen = fs.Length
        Dim Byt1() As Byte
        ReDim Byt1(fileLen - 1)

        Byt1 = br.ReadBytes(fileLen)
        br.Close()
        fs.Close()

        ' Only a file whose first nine characters read "<?xml ver", in any case, is parsed as
        ' plain XML; every other file goes through DecryptStream.
        If (Chr(Byt1(0)) & Chr(Byt1(1)) & Chr(Byt1(2)) & Chr(Byt1(3)) & Chr(Byt1(4)) & Chr(Byt1(5)) & Chr(Byt1(6)) & Chr(Byt1(7)) & Chr(Byt1(8))).ToLower = "<?xml ver" Then
            XMLr = New Xml.XmlTextReader(New System.IO.MemoryStream(Byt1))
        Else
            Dim Crypt As New Crypto("")
            XMLr = New System.Xml.XmlTextReader(Crypt.DecryptStream(New System.IO.MemoryStream(Byt1)))
        End If
        ' With no resolver, the reader does not fetch external DTDs or entities.
        XMLr.XmlResolver = Nothing

        Dim xTopNode As New Xml.XmlDocument
        xTopNode.Load(XMLr)
        Me.RootNode = xTopNode.DocumentElement
        Return True

    End Function
End Class

End Namespace
