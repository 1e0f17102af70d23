Public Class ISOTextBox
    Inherits C1.Win.C1Input.C1TextBox

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            ' At run time a bound box routes text through Value so the two stay in step; when
            ' detached or in the designer it sets the text directly.
            If Me.TextDetached = True Or Me.DesignMode = True Then
                MyBase.Text = value
            Else
                Me.Value = value
            End If
        End Set
    End Property
    Public Shadows Property Value() As Object
        Get
            Return MyBase.Value
        End Get
        Set(ByVal value As Object)
            MyBase.Value = value
            ' Text is refreshed from the new value only in the designer; at run time this setter
            ' leaves Text to the base control.
            If Me.TextDetached = False And Me.DesignMode = True Then
                Me.Text = DbStr(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Prevents the control from accepting a new return when in single line mode.
    ''' When not in single line mode (where a mulitline text box is created) then
    ''' AcceptsReturn will automatically be set to True
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If Me.DesignMode = False Then
            ' At run time an empty box counts as null, and an empty initial selection becomes
            ' select-all.
            Me.EmptyAsNull = True
            If Multiline = True Then Me.AcceptsReturn = True
            If Me.InitialSelection = C1.Win.C1Input.InitialSelectionEnum.Empty Then Me.InitialSelection = C1.Win.C1Input.InitialSelectionEnum.All
        Else
            If Me.TextDetached = False Then Me.Text = DbStr(Value)
        End If

    End Sub


End Class
