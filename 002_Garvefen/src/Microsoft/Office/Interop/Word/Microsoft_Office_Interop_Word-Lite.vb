Option Strict Off
Option Explicit On

Imports Garvefen
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal



Namespace Global.Microsoft.Office.Interop.Word

    ''' <summary>
    ''' TypeIdentifier plus the Guid let the CLR treat this interface as equivalent to Word's own
    ''' Documents interface, so Word objects can be used through it without referencing the Word
    ''' interop assembly. Only the members declared here are available.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("0002096C-0000-0000-C000-000000000046"), System.Runtime.InteropServices.TypeIdentifier()> _
Public Interface Documents
        Inherits IEnumerable
        ''' <summary>
        ''' DispId 0 makes Item the default member, so docs(i) calls it. Index is marshalled as a
        ''' VARIANT.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(0)> _
Default ReadOnly Property Item(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Index As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Document

        ''' <summary>
        ''' Only FileName is required. Because each ByRef VARIANT is marked [In], changes Word makes
        ''' to an argument are not copied back to the caller's variable.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(18)> _
Function Open(<System.Runtime.InteropServices.[In]()> <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef FileName As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef ConfirmConversions As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef [ReadOnly] As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef AddToRecentFiles As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef PasswordDocument As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef PasswordTemplate As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Revert As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef WritePasswordDocument As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef WritePasswordTemplate As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Format As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Encoding As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Visible As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef OpenAndRepair As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef DocumentDirection As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef NoEncodingDialog As Object) As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Document
    End Interface

    ''' <summary>
    ''' DefaultMember("Name") makes Name the member Visual Basic uses when the application object is
    ''' read without a member name.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Reflection.DefaultMember("Name"), System.Runtime.InteropServices.Guid("00020970-0000-0000-C000-000000000046"), System.Runtime.InteropServices.TypeIdentifier()> _
Public Interface _Application
        <System.Runtime.InteropServices.DispId(0)> _
        ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
        ''' <summary>
        ''' This is the Documents collection declared above, and opened files are reached through
        ''' it.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(6)> _
        ReadOnly Property Documents() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> Documents
        ''' <summary>
        ''' Boolean is marshalled as VARIANT_BOOL, so True crosses as -1.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(23)> _
        Property Visible() As Boolean
        ''' <summary>
        ''' This is the printer name as a BSTR; set it before PrintOut so output goes to that
        ''' printer.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(66)> _
        Property ActivePrinter() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String
        ''' <summary>
        ''' This counts print jobs still spooling in the background. After a background PrintOut,
        ''' wait for 0 before closing the document or quitting Word.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(86)> _
        ReadOnly Property BackgroundPrintingStatus() As Integer
        ''' <summary>
        ''' wdAlertsNone stops Word's dialogs from blocking an automated session.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(94)> _
        Property DisplayAlerts() As WdAlertLevel
        ''' <summary>
        ''' DispId 1105 also appears on _Document.Close, but dispatch IDs are per interface, so they
        ''' do not clash. SaveChanges accepts WdSaveOptions values.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(1105)> _
        Sub Quit(<System.Runtime.InteropServices.[In]()> <System.Runtime.InteropServices.Optional()> <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef SaveChanges As Object, <System.Runtime.InteropServices.[In]()> <System.Runtime.InteropServices.Optional()> <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef OriginalFormat As Object, <System.Runtime.InteropServices.[In]()> <System.Runtime.InteropServices.Optional()> <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef RouteDocument As Object)
    End Interface


    ''' <summary>
    ''' Name is the default member here too, matching _Application.
    ''' </summary>
    <System.Runtime.InteropServices.ComImport(), System.Runtime.InteropServices.Guid("0002096B-0000-0000-C000-000000000046"), System.Reflection.DefaultMember("Name"), System.Runtime.InteropServices.TypeIdentifier()> _
Public Interface _Document

        <System.Runtime.InteropServices.DispId(0)> _
        ReadOnly Property Name() As <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)> String

        ''' <summary>
        ''' Passing wdDoNotSaveChanges for SaveChanges closes the document without a save prompt.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(1105)> _
        Sub Close(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef SaveChanges As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef OriginalFormat As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef RouteDocument As Object)

        ''' <summary>
        ''' With Background False the call returns only after Word finishes printing. With True it
        ''' returns while printing continues, and BackgroundPrintingStatus must be polled. All
        ''' arguments are optional VARIANTs.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(446)> _
        Sub PrintOut(<System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Background As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Append As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Range As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef OutputFileName As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef From As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef [To] As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Item As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Copies As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Pages As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef PageType As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef PrintToFile As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef Collate As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef ActivePrinterMacGX As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef ManualDuplexPrint As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef PrintZoomColumn As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef PrintZoomRow As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef PrintZoomPaperWidth As Object, <System.Runtime.InteropServices.[In](), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)> ByRef PrintZoomPaperHeight As Object)

    End Interface

    ''' <summary>
    ''' The type library Guid and full type name identify this enum as Word's own, and both must
    ''' match for type equivalence. wdAlertsAll is -1 and wdAlertsMessageBox is -2.
    ''' </summary>
    <System.Runtime.InteropServices.TypeIdentifierAttribute("00020905-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Word.WdAlertLevel")> _
Public Enum WdAlertLevel

        wdAlertsNone = 0
        wdAlertsMessageBox = -2
        wdAlertsAll = -1

    End Enum

    ''' <summary>
    ''' wdSaveChanges is -1, equal to CInt(True), so True and False passed as SaveChanges act like
    ''' wdSaveChanges and wdDoNotSaveChanges.
    ''' </summary>
    <System.Runtime.InteropServices.TypeIdentifierAttribute("00020905-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Word.WdSaveOptions")> _
Public Enum WdSaveOptions

        wdDoNotSaveChanges = 0
        wdSaveChanges = -1
        wdPromptToSaveChanges = -2

    End Enum
End Namespace
