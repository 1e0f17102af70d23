' Shows a dialog with a caption and a combo box, filled either from a SQL query run on
' ICLADO.GetConnection or from a supplied DataTable, with an optional null entry. The combo's
' selection is exposed through Value, and OK or Cancel sets the result the caller checks.
Namespace NNM
Public Class frmMultiSelect
    Public Property Caption() As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal Value As String)
            lblCaption.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the combo's selection directly, keeping no separate copy on the form.
    ''' </summary>
    Public Property Value() As Object
        Get
            Return cmbInput.Value
        End Get
        Set(ByVal Value As Object)
            cmbInput.Value = Value
        End Set
    End Property

    Public Sub New(ByVal Title As String, ByVal Caption As String, ByVal SQL As String, ByVal DisplayFieldName As String, ByVal ValueFieldName As String, ByVal AddNull As Boolean, ByVal InitialSelectedValue As Object)
        InitializeComponent()
        Me.Text = Title
        Me.Caption = Caption
        FillComboBoxSQL(cmbInput, ICLADO.GetConnection, SQL, DisplayFieldName, ValueFieldName, AddNull)
        ' Applied after filling, so the value can match a loaded item; Nothing skips this and
        ' keeps whatever the fill selected.
        If Not (InitialSelectedValue Is Nothing) Then Me.Value = InitialSelectedValue
    End Sub
    Public Sub New(ByVal Title As String, ByVal Caption As String, ByVal Dt As DataTable, ByVal DisplayFieldName As String, ByVal ValueFieldName As String, ByVal AddNull As Boolean, ByVal InitialSelectedValue As Object)
        InitializeComponent()
        Me.Text = Title
        Me.Caption = Caption
        FillComboBox(cmbInput, Dt, DisplayFieldName, ValueFieldName, AddNull)
        If Not (InitialSelectedValue Is Nothing) Then Me.Value = InitialSelectedValue
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' On a form shown with ShowDialog, setting DialogResult also closes the form.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
End Namespace
