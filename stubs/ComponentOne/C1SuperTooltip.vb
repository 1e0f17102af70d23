' Stand-in for ComponentOne's C1.Win.C1SuperTooltip, written from the project's own calls: a ToolTip that shows
' the text it is given (its simple HTML markup, such as <b> and <br>, reduced to plain text) and raises a
' cancellable Popup before it shows.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace C1.Win.C1SuperTooltip

    Public Class PopupEventArgs
        Inherits CancelEventArgs
        Public Property Location As Point
    End Class

    Public Delegate Sub PopupEventHandler(sender As Object, e As PopupEventArgs)

    Public Class C1SuperTooltip
        Inherits ToolTip

        Private _shownOn As IWin32Window

        Public Shadows Event Popup As PopupEventHandler
        Public Property Font As Font

        Public Sub New()
            AddHandler MyBase.Popup, AddressOf BasePopup
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
            AddHandler MyBase.Popup, AddressOf BasePopup
        End Sub

        Private Sub BasePopup(sender As Object, e As System.Windows.Forms.PopupEventArgs)
            Dim args As New PopupEventArgs()
            RaiseEvent Popup(Me, args)
            e.Cancel = args.Cancel
            If Not e.Cancel Then _shownOn = e.AssociatedWindow
        End Sub

        Public Shadows Sub SetToolTip(control As Control, text As String)
            MyBase.SetToolTip(control, PlainText(text))
        End Sub

        Public Shadows Sub Hide()
            If _shownOn IsNot Nothing Then MyBase.Hide(_shownOn)
            _shownOn = Nothing
        End Sub

        Private Shared Function PlainText(text As String) As String
            If text Is Nothing Then Return Nothing
            Dim s = Regex.Replace(text, "\r?\n", "")
            s = Regex.Replace(s, "<br\s*/?>|<hr\s*/?>|</p>", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<[^>]+>", "")
            Return System.Net.WebUtility.HtmlDecode(s).Trim()
        End Function
    End Class

End Namespace
