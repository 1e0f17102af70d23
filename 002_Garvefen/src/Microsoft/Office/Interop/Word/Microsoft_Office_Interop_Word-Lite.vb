' Drives Microsoft Word through late binding behind early-bound interfaces declared here, so
' callers can open, print and close documents and quit Word. Creating an Application builds an
' ApplicationClass, whose field initializer calls CreateObject to get a Word instance. Its
' Documents property wraps Word's collection in a DocumentsClass, and Item and Open there wrap
' each returned document in a DocumentClass. Every member forwards straight to the held COM
' object, so errors from Word surface as runtime exceptions from these calls. Option Strict Off is
' required, since each forwarding line calls members on a variable typed Object.
Option Strict Off
Option Explicit On

Imports Garvefen
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal



Namespace Global.Microsoft.Office.Interop.Word

    ''' <summary>
    ''' Word's Documents collection contract. The Guid and TypeIdentifier attributes match Word's
    ''' own interface identity, while DocumentsClass below supplies the implementation used here.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("0002096C-0000-0000-C000-000000000046"), System.Runtime.InteropServices.TypeIdentifier()> _
Public Interface Documents
        Inherits IEnumerable
        ''' <summary>
        ''' Default indexer: Word accepts a 1-based position or a document name as Index, and the
        ''' marshaling attributes pass it as a VARIANT.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(0)> _
Default ReadOnly Property Item(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByVal Index As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Document

        ''' <summary>
        ''' Only FileName is required. Every other argument defaults to Nothing and is handed
        ''' unchanged to Word by DocumentsClass.Open.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(18)> _
Function Open(<System.Runtime.InteropServices.[In]()> <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef FileName As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef ConfirmConversions As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef [ReadOnly] As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef AddToRecentFiles As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef PasswordDocument As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef PasswordTemplate As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Revert As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef WritePasswordDocument As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef WritePasswordTemplate As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Format As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Encoding As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Visible As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef OpenAndRepair As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef DocumentDirection As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef NoEncodingDialog As Object = Nothing) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Document
    End Interface

    ''' <summary>
    ''' A subset of Word's Application members, each tagged with Word's DispId. ApplicationClass
    ''' implements all seven through late binding.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Reflection.DefaultMember("Name"), System.Runtime.InteropServices.Guid("00020970-0000-0000-C000-000000000046"), System.Runtime.InteropServices.TypeIdentifier()> _
Public Interface _Application
        <System.Runtime.InteropServices.DispId(0)> _
        ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
        <System.Runtime.InteropServices.DispId(6)> _
        ReadOnly Property Documents() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Documents
        <System.Runtime.InteropServices.DispId(23)> _
        Property Visible() As Boolean
        ''' <summary>
        ''' Name of the printer Word prints to. Setting it changes the printer for this Word
        ''' instance before PrintOut is called.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(66)> _
        Property ActivePrinter() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
        ''' <summary>
        ''' Word's count of print jobs still spooling in the background; zero means none are
        ''' pending.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(86)> _
        ReadOnly Property BackgroundPrintingStatus() As Integer
        ''' <summary>
        ''' Controls which prompts Word shows. See WdAlertLevel for the three values.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(94)> _
        Property DisplayAlerts() As WdAlertLevel
        ''' <summary>
        ''' SaveChanges takes a WdSaveOptions value, and all three arguments go to Word unchanged.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(1105)> _
        Sub Quit(<System.Runtime.InteropServices.[In]()> <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef SaveChanges As Object = Nothing, <System.Runtime.InteropServices.[In]()> <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef OriginalFormat As Object = Nothing, <System.Runtime.InteropServices.[In]()> <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef RouteDocument As Object = Nothing)
    End Interface


    ''' <summary>
    ''' A subset of Word's Document interface, implemented by DocumentClass through late binding.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("0002096B-0000-0000-C000-000000000046"), System.Reflection.DefaultMember("Name"), System.Runtime.InteropServices.TypeIdentifier()> _
Public Interface _Document

        ''' <summary>
        ''' Word's name for the open document, read from the live COM object on each access.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(0)> _
        ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

        ''' <summary>
        ''' Closes this document only; Word keeps running until Quit is called on the Application.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(1105)> _
        Sub Close(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef SaveChanges As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef OriginalFormat As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef RouteDocument As Object = Nothing)

        ''' <summary>
        ''' Word's full PrintOut argument list. Every argument is optional, and
        ''' DocumentClass.PrintOut forwards them in this exact order.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(446)> _
        Sub PrintOut(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Background As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Append As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Range As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef OutputFileName As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef From As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef [To] As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Item As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Copies As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Pages As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef PageType As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef PrintToFile As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef Collate As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef ActivePrinterMacGX As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef ManualDuplexPrint As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef PrintZoomColumn As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef PrintZoomRow As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef PrintZoomPaperWidth As Object = Nothing, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> Optional ByRef PrintZoomPaperHeight As Object = Nothing)

    End Interface

    ''' <summary>
    ''' TypeIdentifier ties this enum to Word's type library by scope GUID and full name, so the
    ''' runtime treats it as equivalent to Word's own enum of the same name.
    ''' </summary>
    <System.Runtime.InteropServices.TypeIdentifierAttribute("00020905-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Word.WdAlertLevel")> _
Public Enum WdAlertLevel

        ''' <summary>
        ''' Values are Word's own: 0 hides all alerts, -1 shows all, and -2 shows message boxes
        ''' only.
        ''' </summary>
        wdAlertsNone = 0
        wdAlertsMessageBox = -2
        wdAlertsAll = -1

    End Enum

    ''' <summary>
    ''' Values passed as SaveChanges to Quit or Close. The numbers must stay as Word defines them,
    ''' since they are sent to Word without conversion.
    ''' </summary>
    <System.Runtime.InteropServices.TypeIdentifierAttribute("00020905-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Word.WdSaveOptions")> _
Public Enum WdSaveOptions

        ''' <summary>
        ''' 0 closes without saving, -1 saves first, and -2 lets Word ask the user.
        ''' </summary>
        wdDoNotSaveChanges = 0
        wdSaveChanges = -1
        wdPromptToSaveChanges = -2

    End Enum

    ''' <summary>
    ''' The document Documents.Open returns.
    ''' </summary>
    Public Interface Document
        Inherits _Document
    End Interface

    ''' <summary>
    ''' New Application makes an ApplicationClass, which starts the host registered as
    ''' "Word.Application" through CreateObject.
    ''' </summary>
    <System.Runtime.InteropServices.CoClass(GetType(ApplicationClass))> _
    Public Interface Application
        Inherits _Application
    End Interface

    ''' <summary>
    ''' Passes each call to the Word object made by CreateObject("Word.Application"), late bound.
    ''' </summary>
    Public Class ApplicationClass
        Implements Application

        ''' <summary>
        ''' Each ApplicationClass gets its own Word from CreateObject as soon as it is constructed,
        ''' and the constructor throws if the class name cannot be created. Nothing in this class
        ''' releases the object, so the caller ends Word with Quit.
        ''' </summary>
        Private _word As Object = CreateObject("Word.Application")

        Public ReadOnly Property Name As String Implements _Application.Name
            Get
                Return _word.Name
            End Get
        End Property
        Public ReadOnly Property Documents As Documents Implements _Application.Documents
            Get
                ' A new DocumentsClass wraps Word's collection on every read, so two reads give
                ' distinct wrapper objects over the same Word collection.
                Return New DocumentsClass(_word.Documents)
            End Get
        End Property
        ''' <summary>
        ''' Reads and writes go straight to Word, so the value reflects the running instance rather
        ''' than a cached copy.
        ''' </summary>
        Public Property Visible As Boolean Implements _Application.Visible
            Get
                Return _word.Visible
            End Get
            Set(value As Boolean)
                _word.Visible = value
            End Set
        End Property
        ''' <summary>
        ''' Passed through as a string in the form Word reports and accepts; no validation happens
        ''' here.
        ''' </summary>
        Public Property ActivePrinter As String Implements _Application.ActivePrinter
            Get
                Return _word.ActivePrinter
            End Get
            Set(value As String)
                _word.ActivePrinter = value
            End Set
        End Property
        ''' <summary>
        ''' Read from Word on each call. A caller waiting for background printing to finish can poll
        ''' it until it reads 0.
        ''' </summary>
        Public ReadOnly Property BackgroundPrintingStatus As Integer Implements _Application.BackgroundPrintingStatus
            Get
                Return _word.BackgroundPrintingStatus
            End Get
        End Property
        Public Property DisplayAlerts As WdAlertLevel Implements _Application.DisplayAlerts
            Get
                ' Word returns a number, which late binding converts to WdAlertLevel. A number
                ' outside the three members still converts and comes back as a bare value.
                Return _word.DisplayAlerts
            End Get
            Set(value As WdAlertLevel)
                ' The enum goes to Word as its underlying Integer, so the member values must match
                ' Word's.
                _word.DisplayAlerts = value
            End Set
        End Property
        ''' <summary>
        ''' The arguments are passed to Word's Quit as they are. Once Word exits, this
        ''' ApplicationClass cannot start a new one, because CreateObject runs only in its field
        ''' initializer.
        ''' </summary>
        Public Sub Quit(Optional ByRef SaveChanges As Object = Nothing, Optional ByRef OriginalFormat As Object = Nothing, Optional ByRef RouteDocument As Object = Nothing) Implements _Application.Quit
            _word.Quit(SaveChanges, OriginalFormat, RouteDocument)
        End Sub
    End Class

    ''' <summary>
    ''' Holds Word's Documents collection as a plain Object and wraps each document it hands out in
    ''' a DocumentClass. Because the class is Friend, only this assembly constructs it.
    ''' </summary>
    Friend Class DocumentsClass
        Implements Documents

        Private _docs As Object

        ''' <summary>
        ''' Expects Word's late-bound Documents object. Any object is accepted here, and a mismatch
        ''' shows only when a member is later called on it.
        ''' </summary>
        Public Sub New(docs As Object)
            _docs = docs
        End Sub
        Default Public ReadOnly Property Item(Index As Object) As Document Implements Documents.Item
            Get
                ' Word resolves Index, so an unknown name or an out-of-range number raises Word's
                ' error here. Each successful lookup returns a new DocumentClass.
                Return New DocumentClass(_docs(Index))
            End Get
        End Property
        Public Function Open(ByRef FileName As Object, Optional ByRef ConfirmConversions As Object = Nothing, Optional ByRef [ReadOnly] As Object = Nothing, Optional ByRef AddToRecentFiles As Object = Nothing, Optional ByRef PasswordDocument As Object = Nothing, Optional ByRef PasswordTemplate As Object = Nothing, Optional ByRef Revert As Object = Nothing, Optional ByRef WritePasswordDocument As Object = Nothing, Optional ByRef WritePasswordTemplate As Object = Nothing, Optional ByRef Format As Object = Nothing, Optional ByRef Encoding As Object = Nothing, Optional ByRef Visible As Object = Nothing, Optional ByRef OpenAndRepair As Object = Nothing, Optional ByRef DocumentDirection As Object = Nothing, Optional ByRef NoEncodingDialog As Object = Nothing) As Document Implements Documents.Open
            ' All fifteen arguments go to Word's Open in the declared order. The document Word
            ' opens comes back wrapped in a new DocumentClass.
            Return New DocumentClass(_docs.Open(FileName, ConfirmConversions, [ReadOnly], AddToRecentFiles, PasswordDocument, PasswordTemplate, Revert, WritePasswordDocument, WritePasswordTemplate, Format, Encoding, Visible, OpenAndRepair, DocumentDirection, NoEncodingDialog))
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            ' Enumerates Word's collection directly, so For Each yields Word's raw document
            ' objects rather than DocumentClass wrappers.
            Return _docs.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Holds one Word document as an Object and forwards Name, Close and PrintOut to it.
    ''' </summary>
    Friend Class DocumentClass
        Implements Document

        Private _doc As Object

        Public Sub New(doc As Object)
            _doc = doc
        End Sub
        Public ReadOnly Property Name As String Implements _Document.Name
            Get
                Return _doc.Name
            End Get
        End Property
        Public Sub Close(Optional ByRef SaveChanges As Object = Nothing, Optional ByRef OriginalFormat As Object = Nothing, Optional ByRef RouteDocument As Object = Nothing) Implements _Document.Close
            ' Forwards to Word's Close. The wrapper keeps its reference afterwards and holds no
            ' state of its own to reset, so drop it after this call.
            _doc.Close(SaveChanges, OriginalFormat, RouteDocument)
        End Sub
        Public Sub PrintOut(Optional ByRef Background As Object = Nothing, Optional ByRef Append As Object = Nothing, Optional ByRef Range As Object = Nothing, Optional ByRef OutputFileName As Object = Nothing, Optional ByRef From As Object = Nothing, Optional ByRef [To] As Object = Nothing, Optional ByRef Item As Object = Nothing, Optional ByRef Copies As Object = Nothing, Optional ByRef Pages As Object = Nothing, Optional ByRef PageType As Object = Nothing, Optional ByRef PrintToFile As Object = Nothing, Optional ByRef Collate As Object = Nothing, Optional ByRef ActivePrinterMacGX As Object = Nothing, Optional ByRef ManualDuplexPrint As Object = Nothing, Optional ByRef PrintZoomColumn As Object = Nothing, Optional ByRef PrintZoomRow As Object = Nothing, Optional ByRef PrintZoomPaperWidth As Object = Nothing, Optional ByRef PrintZoomPaperHeight As Object = Nothing) Implements _Document.PrintOut
            ' All eighteen print arguments go to Word in order. For example, Background decides
            ' whether Word returns before printing is done, which BackgroundPrintingStatus can
            ' then track.
            _doc.PrintOut(Background, Append, Range, OutputFileName, From, [To], Item, Copies, Pages, PageType, PrintToFile, Collate, ActivePrinterMacGX, ManualDuplexPrint, PrintZoomColumn, PrintZoomRow, PrintZoomPaperWidth, PrintZoomPaperHeight)
        End Sub
    End Class
End Namespace
