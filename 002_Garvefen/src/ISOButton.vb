Option Strict On
Option Explicit On
Imports System.Runtime.InteropServices ' For use by SetFocus API to set focus to Nil
Imports C1.Win.C1Input

''' <summary>
''' C1Button that shows its text bold at run time while it is the enabled accept button of its
''' form, and drops focus before it is disabled.
''' </summary>
Public Class ISOButton
    Inherits C1Button

    Private _font As Font
    Private _boldFont As Font

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Shadows applies only through an ISOButton reference; setting Enabled through a Control
    ''' or C1Button reference skips the focus release below.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        'NOTE ***** If the control has focus, and it is being disabled then set focus to Nothing before disabling control.
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            If value = False And MyBase.ContainsFocus Then
                Try
                    SetFocus(IntPtr.Zero)
                Catch ex As EntryPointNotFoundException
                    ' No user32 (Mono): disabling the button moves the focus on by itself.
                Catch ex As DllNotFoundException
                End Try
            End If
            MyBase.Enabled = value
        End Set
    End Property

    Public Overrides Property Font() As Font
        Get
            ' The base font is cached on first read. The setter replaces both the cache and
            ' the base font.
            If _font Is Nothing Then
                _font = MyBase.Font
            End If
            ' The bold copy is returned without replacing _font, so later reads return the base
            ' font once the button stops being the accept button or is disabled.
            If (MyBase.DesignMode = False) And (Me.IsAcceptButton = True) And MyBase.Enabled = True Then
                If _font.Bold = False Then
                    If _boldFont Is Nothing Then _boldFont = New Font(_font, FontStyle.Bold)
                    Return _boldFont
                End If
            End If
            Return _font
        End Get
        Set(ByVal Value As Font)
            _font = Value
            _boldFont = Nothing
            MyBase.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns whether or not the button is the form accept button.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsAcceptButton() As Boolean
        Get
            ' Climbs through nested containers to the nearest Form. With no Form ancestor, as
            ' before the button is parented, this returns False.
            Dim tmpParent As Control = MyBase.Parent
            Do While (tmpParent IsNot Nothing) And (TypeOf (tmpParent) IsNot Form)
                tmpParent = tmpParent.Parent
            Loop
            If (TypeOf (tmpParent) Is Form) AndAlso (CType(tmpParent, Form).AcceptButton Is Me) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ' API To set focus to Nil, allows disabling control with focus
    Private Declare Function SetFocus Lib "user32.dll" (ByVal hwnd As IntPtr) As IntPtr

End Class
