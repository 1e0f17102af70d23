Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports Garvefen.NNM

Namespace Flowsheet
    ''' <summary>
    ''' Property-grid wrapper over the data range of one column (UserGridColumnProperties.DataRanges).
    ''' Property names equal the ValueRangeEnum member names, which ValueRangeUIEditor reads to
    ''' paint each swatch.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class ValueRangeProperties
        ''' <summary>
        ''' The wrapped range can be Nothing; Limit checks for it, so the wrapper can be built for a
        ''' column that has no data range and then shows every limit as blank.
        ''' </summary>
        Private myModel As mdlDataRange

        Sub New(ByVal mdl As mdlDataRange)
            myModel = mdl
        End Sub

        ''' <summary>
        ''' Returns the stored limit as text, or "" when there is no model, the model lacks the
        ''' field, or the field is null, so a missing limit shows as a blank row instead of raising
        ''' an error.
        ''' </summary>
        Private Function Limit(ByVal fieldName As String) As String
            If myModel Is Nothing OrElse Not myModel.FieldExists(fieldName) OrElse myModel.FieldIsNull(fieldName) Then Return ""
            Return myModel.FieldStr(fieldName)
        End Function

        ''' <summary>
        ''' The six limits are read-only, run from the absolute lower limit up to the absolute upper
        ''' limit, and each attaches ValueRangeUIEditor through the Editor attribute.
        ''' </summary>
        <System.ComponentModel.DisplayName("Absolute Lower Limit"), System.ComponentModel.Editor(GetType(ValueRangeUIEditor), GetType(UITypeEditor))> _
        Public ReadOnly Property AbsoluteLowerLimit() As String
            Get
                Return Limit("AbsoluteLowerLimit")
            End Get
        End Property

        <System.ComponentModel.DisplayName("Critical Lower Limit"), System.ComponentModel.Editor(GetType(ValueRangeUIEditor), GetType(UITypeEditor))> _
        Public ReadOnly Property CriticalLowerLimit() As String
            Get
                Return Limit("CriticalLowerLimit")
            End Get
        End Property

        <System.ComponentModel.DisplayName("Warning Lower Limit"), System.ComponentModel.Editor(GetType(ValueRangeUIEditor), GetType(UITypeEditor))> _
        Public ReadOnly Property WarningLowerLimit() As String
            Get
                Return Limit("WarningLowerLimit")
            End Get
        End Property

        <System.ComponentModel.DisplayName("Warning Upper Limit"), System.ComponentModel.Editor(GetType(ValueRangeUIEditor), GetType(UITypeEditor))> _
        Public ReadOnly Property WarningUpperLimit() As String
            Get
                Return Limit("WarningUpperLimit")
            End Get
        End Property

        <System.ComponentModel.DisplayName("Critical Upper Limit"), System.ComponentModel.Editor(GetType(ValueRangeUIEditor), GetType(UITypeEditor))> _
        Public ReadOnly Property CriticalUpperLimit() As String
            Get
                Return Limit("CriticalUpperLimit")
            End Get
        End Property

        <System.ComponentModel.DisplayName("Absolute Upper Limit"), System.ComponentModel.Editor(GetType(ValueRangeUIEditor), GetType(UITypeEditor))> _
        Public ReadOnly Property AbsoluteUpperLimit() As String
            Get
                Return Limit("AbsoluteUpperLimit")
            End Get
        End Property

        ''' <summary>
        ''' ExpandableObjectConverter shows ToString on the collapsed row, so returning "" leaves
        ''' that row blank beside its expand box.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' Property-grid wrapper over the sizes of one grid column (UserGridColumnProperties.Size).
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class SizeProperties
        Private myModel As mdlGridColumnDefinition

        ''' <summary>
        ''' The model is used without a null check, so it must not be Nothing or every getter and
        ''' setter below raises an error.
        ''' </summary>
        Sub New(ByVal mdl As mdlGridColumnDefinition)
            myModel = mdl
        End Sub

        <System.ComponentModel.DisplayName("Minimum Width"), System.ComponentModel.Description("Minimum width of the column in pixels")> _
        Public Property MinWidth() As Integer
            Get
                Return myModel.FieldInt("MinWidth")
            End Get
            Set(ByVal value As Integer)
                ' The setter writes the value into the model field as given.
                myModel.FieldInt("MinWidth") = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Maximum Width"), System.ComponentModel.Description("Maximum width of the column in pixels")> _
        Public Property MaxWidth() As Integer
            Get
                Return myModel.FieldInt("MaxWidth")
            End Get
            Set(ByVal value As Integer)
                myModel.FieldInt("MaxWidth") = value
            End Set
        End Property

        ''' <summary>
        ''' The proportion is stored as a whole number like the widths and goes to the model in the
        ''' same way.
        ''' </summary>
        <System.ComponentModel.DisplayName("Proportion"), System.ComponentModel.Description("Share of the grid's extra width given to the column")> _
        Public Property Proportion() As Integer
            Get
                Return myModel.FieldInt("Proportion")
            End Get
            Set(ByVal value As Integer)
                myModel.FieldInt("Proportion") = value
            End Set
        End Property

        ''' <summary>
        ''' Summary for the collapsed row; for example, MinWidth 50 and MaxWidth 120 show as "50 -
        ''' 120".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return myModel.FieldInt("MinWidth").ToString & " - " & myModel.FieldInt("MaxWidth").ToString
        End Function
    End Class

    ''' <summary>
    ''' Property-grid wrapper over one mdlGridSplitDefinition. Setters write straight into the model.
    ''' </summary>
    Public Class UserGridsplitProperties
        Private myModel As mdlGridSplitDefinition

        Sub New(ByVal mdl As mdlGridSplitDefinition)
            myModel = mdl
        End Sub

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Caption"), _
        System.ComponentModel.Description("Caption for the split header")> _
        Public Property Caption() As String
            Get
                Return myModel.FieldStr("Caption")
            End Get
            Set(ByVal value As String)
                ' A caption longer than the field's maximum length is refused with a message and
                ' the stored caption stays as it was. For example, a limit of 30 rejects a
                ' 31-character caption. Nothing skips the check and is written.
                If value IsNot Nothing AndAlso value.Length > myModel.FieldMaxLen("Caption") Then
                    MsgBox("The maximum length for this field is " & myModel.FieldMaxLen("Caption").ToString & ".", MsgBoxStyle.OkOnly, "Error")
                    Exit Property
                End If
                myModel.Field("Caption") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Requested Width (Pixels)"), _
        System.ComponentModel.Description("Total number of pixels for this split based on the column sizes."), _
        System.ComponentModel.ReadOnly(True)> _
        Public ReadOnly Property TotalRequestedWidth() As Integer
            Get
                ' Read-only; the grid works out and assigns this width, and the property only
                ' passes it on.
                Return myModel.MyWidthCalculatedAndAssignedByUIGrid
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Shared drop-down of the property-grid editors below: a list of the values one query
    ''' returns (first column); picking one returns it, closing without a pick keeps the value.
    ''' </summary>
    Friend Module PropertyEditorList
        ''' <summary>
        ''' Returns the new value only when the user picks a list entry; in every other case it
        ''' returns the value it was given.
        ''' </summary>
        Friend Function PickFromList(ByVal provider As IServiceProvider, ByVal value As Object, ByVal sql As String) As Object
            Dim edSvc As IWindowsFormsEditorService = Nothing
            ' Without an editor service no drop-down can be shown, so the value comes back
            ' unchanged and the query never runs.
            If provider IsNot Nothing Then edSvc = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If edSvc Is Nothing Then Return value
            Dim dt As DataTable = Nothing
            ' The query runs each time the drop-down opens, so the list reflects the table at that
            ' moment.
            ICLADO.CreateAndFillDt(sql, dt, Nothing)
            Using lb As New ListBox
                lb.BorderStyle = BorderStyle.None
                ' A blank first entry lets the user clear the value; picking it returns "".
                lb.Items.Add("")
                ' If no table comes back, the list holds only the blank entry.
                If dt IsNot Nothing Then
                    For Each dr As DataRow In dt.Rows
                        lb.Items.Add(GenericADO.DbStr(dr(0)))
                    Next
                End If
                ' Preselects the current value when it is one of the listed items.
                lb.SelectedItem = GenericADO.DbStr(value)
                ' DropDownControl blocks until the drop-down closes; a click on the list closes it
                ' and ends the call.
                AddHandler lb.Click, Sub() edSvc.CloseDropDown()
                edSvc.DropDownControl(lb)
                ' Nothing is selected when the drop-down was dismissed without a choice, so the
                ' old value is kept.
                If lb.SelectedItem Is Nothing Then Return value
                Return CStr(lb.SelectedItem)
            End Using
        End Function
    End Module

    ''' <summary>Picks a flowsheet codes list (NursingFlowsheetCodeTypes) for a selection column.</summary>
    Public Class FlowsheetListPropertyEditor
        Inherits UITypeEditor
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            ' Offers every code type ID of the flowsheet code lists, sorted by ID.
            Return PickFromList(provider, value, "SELECT TypeID FROM NursingFlowsheetCodeTypes ORDER BY TypeID")
        End Function
    End Class

    ''' <summary>Picks the score tree (a task code of type Score Tree) for a score tree column.</summary>
    Public Class ScoreTreePropertyEditor
        Inherits UITypeEditor
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            ' Offers only task codes whose TaskType equals the quoted text form of the score tree
            ' type.
            Return PickFromList(provider, value, "SELECT TaskCodeID FROM TaskCodes WHERE TaskType = " & GenericADO.SQLStr(ChecklistTool.TaskSettings.TypeToString(ChecklistTool.TaskSettings.TypeEnum.ScoreTree)) & " ORDER BY TaskCodeID")
        End Function
    End Class

    ''' <summary>Picks the checklist (a task code of type Checklist) for a checklist column.</summary>
    Public Class ChecklistPropertyEditor
        Inherits UITypeEditor
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            ' Offers only task codes whose TaskType equals the quoted text form of the checklist
            ' tree type.
            Return PickFromList(provider, value, "SELECT TaskCodeID FROM TaskCodes WHERE TaskType = " & GenericADO.SQLStr(ChecklistTool.TaskSettings.TypeToString(ChecklistTool.TaskSettings.TypeEnum.ChecklistTree)) & " ORDER BY TaskCodeID")
        End Function
    End Class

    ''' <summary>
    ''' Picks a column back colour with the colour dialog; the value is the colour as 0x00BBGGRR
    ''' in text, as FlowsheetGrid reads the stored BackColor ("-1" clears it).
    ''' </summary>
    Public Class ColorPropertyEditor
        Inherits UITypeEditor
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            Using dlg As New ColorDialog
                ' Preselects the stored colour when the value is numeric; an empty or non-numeric
                ' value leaves the dialog's default colour.
                If GenericADO.DbStr(value) <> "" AndAlso IsNumeric(value) Then dlg.Color = ColorTranslator.FromOle(CInt(value))
                ' ToOle packs red into the low byte. For example, pure red (255, 0, 0) is stored
                ' as "255" and pure blue as "16711680".
                If dlg.ShowDialog() = DialogResult.OK Then Return ColorTranslator.ToOle(dlg.Color).ToString
            End Using
            ' A cancelled dialog keeps the old value.
            Return value
        End Function
        Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
            ' Returning True makes the property grid call PaintValue to draw a swatch next to the
            ' value.
            Return True
        End Function
        Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
            ' The swatch is filled only for a numeric value other than -1; an empty value or "-1"
            ' leaves it unpainted.
            If GenericADO.DbStr(e.Value) <> "" AndAlso IsNumeric(e.Value) AndAlso CInt(e.Value) <> -1 Then
                Using b As New SolidBrush(ColorTranslator.FromOle(CInt(e.Value)))
                    e.Graphics.FillRectangle(b, e.Bounds)
                End Using
            End If
        End Sub
    End Class
End Namespace
