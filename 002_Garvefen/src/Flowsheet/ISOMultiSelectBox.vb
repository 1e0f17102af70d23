Imports Garvefen.NNM

Namespace Flowsheet

''' <summary>
''' Shows the chosen entries of a flowsheet code list as text, with a button that opens the
''' multi-select dialog. Text holds the display text and SelectedValues the internal code list;
''' while Locked the dialog only shows the choice.
''' </summary>
Public Class ISOMultiSelectBox
    Inherits UserControl

    Private WithEvents txtDisplay As New TextBox
    Private WithEvents cmdSelect As New Button

    Private _caption As String
    Private _flowsheetListCodes As String
    Private _infant As NNMInfant
    Private _entity As IIsoDataObject
    Private _selectedValues As String = ""
    Private _locked As Boolean

    Public Sub New()
        MyBase.New()
        txtDisplay.ReadOnly = True
        txtDisplay.BackColor = Color.White
        txtDisplay.Dock = DockStyle.Fill
        cmdSelect.Text = "..."
        cmdSelect.Width = 24
        cmdSelect.Dock = DockStyle.Right
        Me.Controls.Add(txtDisplay)
        Me.Controls.Add(cmdSelect)
        Me.Size = New Size(204, 20)
    End Sub

    Public Property Caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal value As String)
            _caption = value
        End Set
    End Property

    ''' <summary>
    ''' The FlowsheetListCode whose entries the dialog offers.
    ''' </summary>
    Public Property FlowsheetListCodes() As String
        Get
            Return _flowsheetListCodes
        End Get
        Set(ByVal value As String)
            _flowsheetListCodes = value
        End Set
    End Property

    Public Property Infant() As NNMInfant
        Get
            Return _infant
        End Get
        Set(ByVal value As NNMInfant)
            _infant = value
        End Set
    End Property

    Public Property Entity() As IIsoDataObject
        Get
            Return _entity
        End Get
        Set(ByVal value As IIsoDataObject)
            _entity = value
        End Set
    End Property

    Public Property SelectedValues() As String
        Get
            Return _selectedValues
        End Get
        Set(ByVal value As String)
            _selectedValues = value
        End Set
    End Property

    Public Property Locked() As Boolean
        Get
            Return _locked
        End Get
        Set(ByVal value As Boolean)
            _locked = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
    Public Overrides Property Text() As String
        Get
            Return txtDisplay.Text
        End Get
        Set(ByVal value As String)
            txtDisplay.Text = value
        End Set
    End Property

    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelect.Click
        OnSelectClick()
    End Sub

    ''' <summary>
    ''' Opens the multi-select dialog on the current choice and takes its result unless Locked.
    ''' </summary>
    Protected Overridable Sub OnSelectClick()
        Using frm As New FrmFlowsheetMultiSelect
            frm.DEMode = If(Locked, FormModeEnum.DisplayMode, FormModeEnum.EditEntryMode)
            frm.FlowsheetListCode = FlowsheetListCodes
            frm.SelectedInternalValues = SelectedValues
            frm.ColumnHeader = Caption
            frm.FormCaption = Caption & If(Infant Is Nothing, "", " - " & Infant.FullName)
            If frm.ShowDialog() = DialogResult.OK AndAlso Not Locked Then
                Text = frm.DisplayText
                SelectedValues = frm.SelectedInternalValues
            End If
        End Using
    End Sub

End Class

End Namespace
