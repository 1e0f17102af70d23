' Stand-in for Microsoft Word as an automation host ("Word.Application"), which can't be had here: the members the
' project calls through Microsoft.Office.Interop.Word. CreateObject("Word.Application") finds this class by its ProgId.
' Documents are not rendered: PrintOut copies the opened file, once per copy, into the folder
' <temp>/WordPrintOut/<active printer>, which stands for the printer.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace WordStandIn

    <ProgId("Word.Application")>
    Public Class Application
        Public ReadOnly Property Name As String = "Microsoft Word"
        Public Property Visible As Boolean = True
        Public Property ActivePrinter As String = "Default Printer"
        Public Property DisplayAlerts As Integer = -1
        ''' <summary>Printing is done before PrintOut returns, so nothing is ever spooling.</summary>
        Public ReadOnly Property BackgroundPrintingStatus As Integer = 0
        Public ReadOnly Property Documents As Documents

        Public Sub New()
            Documents = New Documents(Me)
        End Sub

        Public Sub Quit(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            Documents.List.Clear()
        End Sub
    End Class

    Public Class Documents
        Implements IEnumerable

        Friend ReadOnly List As New List(Of Document)
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ''' <summary>By position (from 1) or by name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Document
            Get
                ' A name that matches no open document throws InvalidOperationException from
                ' First, and a bad position throws ArgumentOutOfRangeException, whereas Word
                ' raises a COMException for a missing collection member.
                If TypeOf Index Is String Then Return List.First(Function(d) d.Name = CStr(Index))
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional AddToRecentFiles As Object = Nothing, Optional PasswordDocument As Object = Nothing, Optional PasswordTemplate As Object = Nothing, Optional Revert As Object = Nothing, Optional WritePasswordDocument As Object = Nothing, Optional WritePasswordTemplate As Object = Nothing, Optional Format As Object = Nothing, Optional Encoding As Object = Nothing, Optional Visible As Object = Nothing, Optional OpenAndRepair As Object = Nothing, Optional DocumentDirection As Object = Nothing, Optional NoEncodingDialog As Object = Nothing) As Document
            If Not File.Exists(CStr(FileName)) Then Throw New COMException("This file could not be found. (" & CStr(FileName) & ")")
            Dim doc As New Document(_app, CStr(FileName))
            List.Add(doc)
            Return doc
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Document
        Private ReadOnly _app As Application
        Public ReadOnly Property FullName As String

        Friend Sub New(app As Application, fileName As String)
            _app = app
            FullName = fileName
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Path.GetFileName(FullName)
            End Get
        End Property

        Public Sub PrintOut(Optional Background As Object = Nothing, Optional Append As Object = Nothing, Optional Range As Object = Nothing, Optional OutputFileName As Object = Nothing, Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional Item As Object = Nothing, Optional Copies As Object = Nothing, Optional Pages As Object = Nothing, Optional PageType As Object = Nothing, Optional PrintToFile As Object = Nothing, Optional Collate As Object = Nothing, Optional ActivePrinterMacGX As Object = Nothing, Optional ManualDuplexPrint As Object = Nothing, Optional PrintZoomColumn As Object = Nothing, Optional PrintZoomRow As Object = Nothing, Optional PrintZoomPaperWidth As Object = Nothing, Optional PrintZoomPaperHeight As Object = Nothing)
            Dim printer As String = _app.ActivePrinter
            For Each c In Path.GetInvalidFileNameChars()
                printer = printer.Replace(c, "_"c)
            Next
            Dim folder As String = Path.Combine(Path.GetTempPath(), "WordPrintOut", printer)
            Directory.CreateDirectory(folder)
            ' Range, From, To, Pages and the other print options are ignored, so every copy is the
            ' whole file, whereas Word prints only the pages asked for.
            Dim count As Integer = If(IsNumeric(Copies), CInt(Copies), 1)
            For i As Integer = 1 To count
                File.Copy(FullName, Path.Combine(folder, i & "_" & Name), True)
            Next
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            _app.Documents.List.Remove(Me)
        End Sub
    End Class

End Namespace
