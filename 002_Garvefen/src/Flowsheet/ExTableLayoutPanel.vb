Namespace Flowsheet

''' <summary>
''' TableLayoutPanel drawn double-buffered, so the O2 and wound detail panels that are rebuilt
''' row by row do not flicker.
''' </summary>
Public Class ExTableLayoutPanel
    Inherits TableLayoutPanel

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
    End Sub

End Class

End Namespace
