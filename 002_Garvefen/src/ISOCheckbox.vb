Option Strict On
Option Explicit On
Imports C1.Win.C1Input

''' <summary>
''' C1CheckBox whose own ReadOnly flag blocks value changes made by clicking.
''' </summary>
Public Class ISOCheckbox
    Inherits C1CheckBox

    ''' <summary>
    ''' If set to true, then clicking the control does not change its value.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ReadOnly As Boolean
    ''' <summary>
    ''' Hides the base ReadOnly. The base property is never set here.
    ''' </summary>
    Public Shadows Property [ReadOnly]() As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As Boolean)
            _ReadOnly = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        [ReadOnly] = False
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Applies only at run time, so the designer keeps its own setting.
        If MyBase.DesignMode = False Then MyBase.UseCompatibleTextRendering = False
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Catches the click to see if the control is [ReadOnly], if so, then do NOT allow a change
    ' to the value.
    '
    ' Puzzle:Why doesn't 'MyBase.ReadOnly = True' do that?
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Protected Overrides Sub OnClick(e As EventArgs)
        ' Skipping the base call also means Click handlers are not raised while ReadOnly.
        If Not [ReadOnly] Then
            MyBase.OnClick(e)
        End If
    End Sub
End Class
