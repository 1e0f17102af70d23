Imports System.ComponentModel


''' <summary>
''' C1Label whose Text is mapped onto Value.
''' </summary>
Public Class ISOLabel : Inherits C1.Win.C1Input.C1Label

    Public Overrides Property Text() As String
        Get
            ' A non-string Value, such as a number or date, reads back as "" rather than as
            ' its text.
            If TypeOf Value Is String Then
                Return CType(Value, String)
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            Me.Value = value
        End Set
    End Property

#Region "Value - support mixed Text and Value; Call OnTextChange() to fire on value change"
    ''' <summary>
    ''' This property shadows the base Value, so only sets made through an ISOLabel reference
    ''' raise TextChanged. It is raised on every set, even when the value is unchanged.
    ''' </summary>
    Public Shadows Property Value() As Object

        Get
            Return MyBase.Value
        End Get

        Set(ByVal value As Object)
            MyBase.Value = value
            Me.OnTextChanged(System.EventArgs.Empty)
        End Set
    End Property
#End Region

#Region "Set Compatible to False (C1Label now supports crisp text at all font sizes)"
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If Not Me.DesignMode Then
            Me.UseCompatibleTextRendering = False 'C1Label now supports crisp text at all font sizes.
        End If
    End Sub
#End Region

End Class


Public Class ZoomPolicy_ISOLabel
    Inherits C1.Win.TouchToolKit.ZoomPolicy

    Public Overrides ReadOnly Property TargetType() As System.Type
        Get
            Return GetType(ISOLabel)
        End Get
    End Property


#Region "Set Compatible to True for Zoom only then Back to false"
    Public Overrides Sub ZoomFont(ByVal control As System.Windows.Forms.Control, ByVal infos As C1.Win.TouchToolKit.ZoomFontInfo)
        ' Get the info from the label. 
        If control.Font.Size < infos.Zoom(control.Font).Size Then
            Dim lbl As ISOLabel = CType(control, ISOLabel)
            If Not lbl.AutoSize Then
                'NOTE compatible must be set true for zoom policy and then
                'in the creation override set back to false or it won't work
                lbl.UseCompatibleTextRendering = True
            Else
                lbl.UseCompatibleTextRendering = False
            End If
        End If
        ' Call the base policy. 
        MyBase.ZoomFont(control, infos)
    End Sub
#End Region

End Class
