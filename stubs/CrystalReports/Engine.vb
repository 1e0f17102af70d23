' Stand-in for CrystalDecisions.CrystalReports.Engine (the Crystal Reports document and its parts), which no
' registry serves: only the types and members the project calls. The report is not rendered: a ReportDocument keeps
' what the code gives it (selection formula, title, comments, formula field values, table logon, subreports) and
' export, preview and print write that out as text lines, with the rows of the report's tables that its record selection
' keeps (Selection.vb). A report file here is text whose "Table <name>" lines name the tables the report reads, "Link
' <Table.Field> = <Table.Field>" lines join a table's rows to another's, "Formula <name>" lines name the report's formula
' fields and a "Selection <formula>" line gives its own record selection (Load reads them when the file exists); the
' code's table logon then reaches the tables as Crystal does. A "Subreport <name>" line starts a subreport: the lines
' after it are that subreport's. A formula field the file doesn't name is created on first
' use, beside the report's own.
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private m_Name As String = ""
        Private m_FileName As String = ""
        Private m_IsLoaded As Boolean
        Private ReadOnly m_Database As New Database
        Private ReadOnly m_Subreports As New Subreports
        Private ReadOnly m_ReportDefinition As New ReportDefinition
        Private ReadOnly m_DataDefinition As New DataDefinition
        Private ReadOnly m_SummaryInfo As New SummaryInfo
        Private ReadOnly m_PrintOptions As New PrintOptions
        Private ReadOnly m_FormatEngine As FormatEngine
        Private ReadOnly m_Links As New List(Of TableLink)

        Public Sub New()
            m_FormatEngine = New FormatEngine(Me)
        End Sub

        Public Sub Load(ByVal filename As String)
            m_FileName = filename
            m_Name = Path.GetFileNameWithoutExtension(filename)
            If File.Exists(filename) Then
                ' A "Subreport <name>" line starts a subreport; the lines after it are that subreport's.
                Dim target As ReportDocument = Me
                For Each line As String In File.ReadAllLines(filename)
                    If line.StartsWith("Subreport ") Then
                        target = New ReportDocument With {.m_Name = line.Substring(10).Trim(), .m_IsLoaded = True}
                        m_Subreports.Add(target)
                    End If
                    If line.StartsWith("Table ") Then target.m_Database.Tables.Add(New Table(line.Substring(6).Trim()))
                    If line.StartsWith("Link ") Then target.m_Links.Add(TableLink.Parse(line.Substring(5)))
                    If line.StartsWith("Formula ") Then target.m_DataDefinition.FormulaFields.Add(New FormulaFieldDefinition(line.Substring(8).Trim(), ""))
                    If line.StartsWith("Selection ") Then target.RecordSelectionFormula = line.Substring(10).Trim()
                Next
            End If
            m_IsLoaded = True
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property IsLoaded As Boolean
            Get
                Return m_IsLoaded
            End Get
        End Property

        Public Sub Close()
            m_IsLoaded = False
        End Sub

        Public ReadOnly Property Database As Database
            Get
                Return m_Database
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                Return m_Subreports
            End Get
        End Property

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return m_ReportDefinition
            End Get
        End Property

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return m_DataDefinition
            End Get
        End Property

        Public ReadOnly Property SummaryInfo As SummaryInfo
            Get
                Return m_SummaryInfo
            End Get
        End Property

        Public ReadOnly Property PrintOptions As PrintOptions
            Get
                Return m_PrintOptions
            End Get
        End Property

        Public ReadOnly Property FormatEngine As FormatEngine
            Get
                Return m_FormatEngine
            End Get
        End Property

        Public Property RecordSelectionFormula As String = ""

        Public Sub VerifyDatabase()
            If Not m_IsLoaded Then Throw New InvalidOperationException("No report is loaded.")
        End Sub

        Public Sub Refresh()
        End Sub

        ''' <summary>Writes the report's text to the disk file of the export options, whatever the format.</summary>
        Public Sub Export(ByVal options As ExportOptions)
            Dim dest As DiskFileDestinationOptions = TryCast(options.ExportDestinationOptions, DiskFileDestinationOptions)
            If options.ExportDestinationType <> ExportDestinationType.DiskFile OrElse dest Is Nothing OrElse String.IsNullOrEmpty(dest.DiskFileName) Then
                Throw New InvalidOperationException("The export options name no disk file.")
            End If
            File.WriteAllText(dest.DiskFileName, "Format: " & options.ExportFormatType.ToString() & Environment.NewLine & ToText())
        End Sub

        ''' <summary>What the code gave the report, as text lines.</summary>
        Friend Function ToText() As String
            Dim sb As New StringBuilder
            AppendText(sb, "")
            Return sb.ToString()
        End Function

        Private Sub AppendText(ByVal sb As StringBuilder, ByVal indent As String)
            If indent = "" Then
                sb.AppendLine("Report: " & m_FileName)
                sb.AppendLine("Title: " & m_SummaryInfo.ReportTitle)
                sb.AppendLine("Comments: " & m_SummaryInfo.ReportComments)
            Else
                sb.AppendLine("Subreport: " & m_Name)
            End If
            sb.AppendLine(indent & "Record selection: " & RecordSelectionFormula)
            For Each f As FormulaFieldDefinition In m_DataDefinition.FormulaFields.Concat(m_DataDefinition.FormulaFields.Added)
                sb.AppendLine(indent & "Formula " & f.Name & " = " & f.Text)
            Next
            Dim rows As Dictionary(Of Table, List(Of String)) = RecordSet.Read(m_Database.Tables, m_Links, RecordSelectionFormula, m_DataDefinition.FormulaFields)
            For Each t As Table In m_Database.Tables
                Dim c As ConnectionInfo = t.LogOnInfo.ConnectionInfo
                sb.AppendLine(indent & "Table " & t.Name & ": server " & c.ServerName & ", database " & c.DatabaseName & ", user " & c.UserID)
                For Each row As String In rows(t)
                    sb.AppendLine(indent & "    " & row)
                Next
            Next
            For Each s As ReportDocument In m_Subreports
                s.AppendText(sb, indent & "    ")
            Next
        End Sub
    End Class

    Public Class Subreports
        Inherits List(Of ReportDocument)

        ''' <summary>The subreport of that name, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ReportDocument
            Get
                Return Find(Function(r) String.Compare(r.Name, name, True) = 0)
            End Get
        End Property
    End Class

    Public Class Database
        Private ReadOnly m_Tables As New Tables

        Public ReadOnly Property Tables As Tables
            Get
                Return m_Tables
            End Get
        End Property
    End Class

    Public Class Tables
        Inherits List(Of Table)
    End Class

    Public Class Table
        Private ReadOnly m_Name As String
        Private m_LogOnInfo As New TableLogOnInfo

        Friend Sub New(ByVal name As String)
            m_Name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property LogOnInfo As TableLogOnInfo
            Get
                Return m_LogOnInfo
            End Get
        End Property

        Public Sub ApplyLogOnInfo(ByVal info As TableLogOnInfo)
            m_LogOnInfo = info
        End Sub
    End Class

    Public Class DataDefinition
        Private ReadOnly m_FormulaFields As New FormulaFieldDefinitions

        Public ReadOnly Property FormulaFields As FormulaFieldDefinitions
            Get
                Return m_FormulaFields
            End Get
        End Property
    End Class

    ''' <summary>The report's own formula fields (those its file names), as Crystal lists them from the loaded report.</summary>
    Public Class FormulaFieldDefinitions
        Inherits List(Of FormulaFieldDefinition)

        ''' <summary>The fields made on first use of a name the file doesn't give; not listed with the report's own.</summary>
        Friend ReadOnly Added As New List(Of FormulaFieldDefinition)

        ''' <summary>The formula field of that name, created on first use.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As FormulaFieldDefinition
            Get
                Dim f As FormulaFieldDefinition = If(Find(Function(d) String.Compare(d.Name, name, True) = 0), Added.Find(Function(d) String.Compare(d.Name, name, True) = 0))
                If f Is Nothing Then
                    f = New FormulaFieldDefinition(name, "")
                    Added.Add(f)
                End If
                Return f
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinition
        Private ReadOnly m_Name As String

        Friend Sub New(ByVal name As String, ByVal text As String)
            m_Name = name
            Me.Text = text
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_Name
            End Get
        End Property

        Public Property Text As String
    End Class

    Public Class SummaryInfo
        Public Property ReportTitle As String = ""
        Public Property ReportComments As String = ""
    End Class

    Public Class ReportDefinition
        Private ReadOnly m_Sections As New Sections

        Public ReadOnly Property Sections As Sections
            Get
                Return m_Sections
            End Get
        End Property
    End Class

    ''' <summary>The report's layout sections; the stand-in has no layout, so there are none.</summary>
    Public Class Sections
        Inherits List(Of Section)
    End Class

    Public Class Section
        Private ReadOnly m_ReportObjects As New ReportObjects

        Public Property Kind As AreaSectionKind

        Public ReadOnly Property ReportObjects As ReportObjects
            Get
                Return m_ReportObjects
            End Get
        End Property
    End Class

    Public Class ReportObjects
        Inherits List(Of ReportObject)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ReportObject
            Get
                Return Find(Function(o) o.Name = name)
            End Get
        End Property
    End Class

    Public Class ReportObject
        Public Property Name As String
        Public Property Width As Integer
        Public Property Height As Integer
    End Class

    Public Class ObjectFormat
        Public Property EnableCanGrow As Boolean
    End Class

    Public Class PictureObject
        Inherits ReportObject
        Public ReadOnly Property ObjectFormat As New ObjectFormat
    End Class

    Public Class PrintOptions
        Public Property PaperOrientation As PaperOrientation
        Public Property PaperSize As PaperSize
    End Class

    Public Class PrintingConverter
        Public Shared Function PaperSizeToPaperKind(ByVal size As PaperSize) As System.Drawing.Printing.PaperKind
            Return System.Drawing.Printing.PaperKind.Custom
        End Function
    End Class

    ''' <summary>Formats the report for printing: one page holding the report's text.</summary>
    Public Class FormatEngine
        Private ReadOnly m_Report As ReportDocument

        Friend Sub New(ByVal report As ReportDocument)
            m_Report = report
        End Sub

        Public Function GetLastPageNumber(ByVal context As PageRequestContext) As Integer
            Return 1
        End Function

        ''' <summary>The page's text; it is also written to the temp folder as "(report name).print.txt".</summary>
        Public Function GetPage(ByVal context As PageRequestContext) As Stream
            Dim text As String = m_Report.ToText()
            File.WriteAllText(Path.Combine(Path.GetTempPath(), m_Report.Name & ".print.txt"), text)
            Return New MemoryStream(Encoding.UTF8.GetBytes(text))
        End Function
    End Class

    ''' <summary>Draws a page's text lines on a Graphics whose unit is the twip.</summary>
    Public Class PageRender
        Public Property TwipsPerPixel As Double

        Public Sub Render(ByVal page As ViewerObjectModel.PageObject, ByVal g As Graphics)
            Using f As New Font(FontFamily.GenericMonospace, 10)
                Dim y As Single = 1440
                For Each line As String In page.Lines
                    g.DrawString(line, f, Brushes.Black, 1440, y)
                    y += f.GetHeight(g)
                Next
            End Using
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.CrystalReports.ViewerObjectModel
    ''' <summary>A formatted page: its text lines, on a letter-size sheet measured in twips.</summary>
    Public Class PageObject
        Friend ReadOnly Lines As String()

        Friend Sub New(ByVal lines As String())
            Me.Lines = lines
        End Sub

        Public ReadOnly Property Size As New Size(12240, 15840)
        Public ReadOnly Property PhysSize As New Size(12240, 15840)
    End Class
End Namespace

Namespace CrystalDecisions.CrystalReports.EPFPageObjectFactory
    Public Class PageObjectFactory
        Public Function GetPage(ByVal pageStream As Stream) As ViewerObjectModel.PageObject
            Using r As New StreamReader(pageStream)
                Return New ViewerObjectModel.PageObject(r.ReadToEnd().Split(New String() {Environment.NewLine}, StringSplitOptions.None))
            End Using
        End Function
    End Class
End Namespace
