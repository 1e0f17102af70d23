''' <summary>
''' RadioButton that does not become checked when it gains focus from the keyboard.
''' </summary>
Public Class ISORadioButton : Inherits RadioButton

#Region "Disable Autocheck Event on enter with Tab"
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        'to disable AutoCheckevent firing when selecting RBTN from the
        'keyboard. Without this code, Enter or Tab to a visible radiobuttonwill
        'cause the click event to fire and this could be an issue if the control
        'has code in it that should not run by just changing focus.
        Dim autoCheck_local As Boolean = Me.AutoCheck
        Me.AutoCheck = False
        MyBase.OnEnter(e)
        ' Restores the original setting, so mouse clicks still check the button and a button
        ' with AutoCheck False stays False.
        Me.AutoCheck = autoCheck_local
    End Sub
#End Region

End Class
