' Exposes one flowsheet grid column's settings to a property grid by wrapping a
' mdlGridColumnDefinition and reading and writing its fields by name. Some values live on the
' column model itself (caption, sample value, back color, default value, copy forward) and others
' on its DBColDef. Each property carries isoPropertyGridFilter tags naming the kinds of column it
' applies to, so one class can present different subsets. Setters check input before writing.
' Numeric limits are clamped with a message, while over-long or invalid text is refused with a
' message and leaves the stored value unchanged.
Imports System.ComponentModel
Imports System.ComponentModel.TypeConverter
Imports System.ComponentModel.Design.ComponentDesigner
Imports System.Drawing.Design

Namespace Flowsheet
    Public Class UserGridColumnProperties
        ''' <summary>
        ''' Every property reads and writes through this model and nothing is cached here, so each
        ''' get reflects the model's current field values.
        ''' </summary>
        Private myModel As mdlGridColumnDefinition

        ''' <summary>
        ''' Private so that no instance can exist without a model to wrap.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The model passed in is held for the life of the object and is its only state.
        ''' </summary>
        Sub New(ByVal mdl As mdlGridColumnDefinition)
            myModel = mdl
        End Sub

#Region "Public Properties"
        ''' <summary>
        ''' Read-only name of the column's backing table; DataRanges passes it, together with
        ''' DBColName, to the range lookups.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Database"), _
        System.ComponentModel.DisplayName("SQL Table Name"), _
        System.ComponentModel.Description("The SQL Server table name.  (NOT user visible)"), _
        System.ComponentModel.ReadOnly(True)> _
        Public ReadOnly Property DBTableName() As String
            Get
                ' The table name comes from the column model itself, not from DBColDef.
                Return myModel.FieldStr("DBTableName")
            End Get
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Database"), _
        System.ComponentModel.DisplayName("SQL Column Name"), _
        System.ComponentModel.Description("The SQL Server column name.  (NOT user visible)"), _
        System.ComponentModel.ReadOnly(True)> _
        Public ReadOnly Property DBColName() As String
            Get
                Return myModel.FieldStr("DBColumnName")
            End Get
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                       ColumnAttributesForPropertyGrid.SelectionColumn}), _
        System.ComponentModel.Category("Data"), _
        System.ComponentModel.DisplayName("Flowsheet Codes List"), _
        System.ComponentModel.Description("Flowsheet Codes List to use for this column"), _
        System.ComponentModel.Editor(GetType(FlowsheetListPropertyEditor), GetType(UITypeEditor)), _
        System.ComponentModel.TypeConverter(GetType(System.ComponentModel.TypeConverter))> _
        Public Property FlowsheetCodesList() As String
            Get
                Return myModel.DBColDef.FieldStr("FlowsheetListCode")
            End Get
            Set(ByVal value As String)
                ' Once a column description exists for this table and column, the list code is
                ' frozen: the message is shown and the new value is dropped.
                If ColumnDescriptions.GetColumnDescription(Me.myModel.DBTableName, Me.myModel.DBColumnname) IsNot Nothing Then
                    MsgBox("This column is already in production.  You cannot change the flowsheet list code on a column once it has been moved to production", MsgBoxStyle.OkOnly, "Not Allowed")
                Else
                    myModel.DBColDef.FieldStr("FlowsheetListCode") = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' ScoreTree and Checklist both read and write SpecialTypeModifier, so setting one changes
        ''' what the other returns; the filter tags decide which of the two a column shows.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                        ColumnAttributesForPropertyGrid.ScoreTreeColumn}), _
         System.ComponentModel.Category("Data"), _
         System.ComponentModel.DisplayName("Score Tree"), _
         System.ComponentModel.Description("Score Tree to use for this column"), _
         System.ComponentModel.Editor(GetType(ScoreTreePropertyEditor), GetType(UITypeEditor)), _
         System.ComponentModel.TypeConverter(GetType(System.ComponentModel.TypeConverter))> _
         Public Property ScoreTree() As String
            Get
                Return myModel.DBColDef.FieldStr("SpecialTypeModifier")
            End Get
            Set(ByVal value As String)
                myModel.DBColDef.FieldStr("SpecialTypeModifier") = value
            End Set
        End Property

        ''' <summary>
        ''' Edited through ChecklistPropertyEditor; its value is the same SpecialTypeModifier field
        ''' that ScoreTree uses.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                        ColumnAttributesForPropertyGrid.ChecklistColumn}), _
         System.ComponentModel.Category("Data"), _
         System.ComponentModel.DisplayName("Checklist"), _
         System.ComponentModel.Description("Checklist to use for this column"), _
         System.ComponentModel.Editor(GetType(ChecklistPropertyEditor), GetType(UITypeEditor)), _
         System.ComponentModel.TypeConverter(GetType(System.ComponentModel.TypeConverter))> _
         Public Property Checklist() As String
            Get
                Return myModel.DBColDef.FieldStr("SpecialTypeModifier")
            End Get
            Set(ByVal value As String)
                myModel.DBColDef.FieldStr("SpecialTypeModifier") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                        ColumnAttributesForPropertyGrid.NumericColumn}), _
        System.ComponentModel.Category("Data"), _
        System.ComponentModel.Description("Number of digits allowed AFTER the decimal place"), _
        System.ComponentModel.DisplayName("# Decimal Places"), _
        System.ComponentModel.DefaultValue(0)> _
        Public Property NumDecimalPlaces() As Integer
            Get
                ' The DefaultValue(0) attribute only feeds the grid's reset and bold-display
                ' logic; the getter still returns whatever integer the field holds.
                Return myModel.DBColDef.FieldInt("NumDecimalPlaces")
            End Get
            Set(ByVal value As Integer)
                ' Values are clamped to the range 0 through 5 rather than refused: entering 8
                ' shows the message and stores 5, and entering -2 stores 0.
                If value > 5 Then
                    MsgBox("The maximum number of decimal places allowed is 5.", MsgBoxStyle.OkOnly, "Error")
                    value = 5
                End If
                If value < 0 Then
                    MsgBox("The minimum number of decimal places allowed is 0.", MsgBoxStyle.OkOnly, "Error")
                    value = 0
                End If
                myModel.DBColDef.FieldInt("NumDecimalPlaces") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                        ColumnAttributesForPropertyGrid.TextColumn}), _
        System.ComponentModel.Category("Data"), _
        System.ComponentModel.Description("Number of characters allowed"), _
        System.ComponentModel.DisplayName("Max Text Length")> _
        Public Property MaxTextLength() As Integer
            Get
                Return myModel.DBColDef.FieldInt("MaxTextLength")
            End Get
            Set(ByVal value As Integer)
                ' Clamped to the range 1 through 200 in the same way: 250 stores 200 and 0 stores
                ' 1.
                If value > 200 Then
                    MsgBox("The maximum text length allowed is 200.", MsgBoxStyle.OkOnly, "Error")
                    value = 200
                End If
                ' The upper check runs first, but the two limits cannot both be crossed, so their
                ' order does not change the result.
                If value < 1 Then
                    MsgBox("The minimum text length allowed is 1.", MsgBoxStyle.OkOnly, "Error")
                    value = 1
                End If
                myModel.DBColDef.FieldInt("MaxTextLength") = value
            End Set
        End Property

        ''' <summary>
        ''' UnitOfMeasure and ReferenceRange both apply to numeric user-configurable columns and
        ''' store free text with only a length limit.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                        ColumnAttributesForPropertyGrid.NumericColumn}), _
        System.ComponentModel.Category("Data"), _
        System.ComponentModel.DisplayName("Unit of Measure"), _
        System.ComponentModel.Description("Unit of Measure for this column")> _
        Public Property UnitOfMeasure() As String
            Get
                Return myModel.DBColDef.FieldStr("UOM")
            End Get
            Set(ByVal value As String)

                ' The limit is DBColDef's maximum length for the UOM field; longer text is refused
                ' and the old value kept, not truncated.
                If value.Length > myModel.DBColDef.FieldMaxLen("UOM") Then
                    MsgBox("The maximum length for this field is " & myModel.DBColDef.FieldMaxLen("UOM").ToString & ".", MsgBoxStyle.OkOnly, "Error")
                    Exit Property
                End If
                myModel.DBColDef.FieldStr("UOM") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                        ColumnAttributesForPropertyGrid.NumericColumn}), _
        System.ComponentModel.Category("Data"), _
        System.ComponentModel.DisplayName("Reference Range"), _
        System.ComponentModel.Description("Reference Range for this column")> _
        Public Property ReferenceRange() As String
            Get
                Return myModel.DBColDef.FieldStr("ReferenceRange")
            End Get
            Set(ByVal value As String)

                ' Follows the same refuse-and-keep rule as UnitOfMeasure, checked against the
                ' maximum length of the ReferenceRange field.
                If value.Length > myModel.DBColDef.FieldMaxLen("ReferenceRange") Then
                    MsgBox("The maximum length for this field is " & myModel.DBColDef.FieldMaxLen("ReferenceRange").ToString & ".", MsgBoxStyle.OkOnly, "Error")
                    Exit Property
                End If
                myModel.DBColDef.FieldStr("ReferenceRange") = value
            End Set
        End Property

        ''' <summary>
        ''' Carries the GridAllowsDefaultValue tag as well as the numeric ones; this is the same tag
        ''' UserGridProperties puts on AllowDefaultColumnValues.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                               ColumnAttributesForPropertyGrid.NumericColumn, _
                               ColumnAttributesForPropertyGrid.GridAllowsDefaultValue}), _
        System.ComponentModel.Category("Data"), _
        System.ComponentModel.DisplayName("Default Value"), _
        System.ComponentModel.Description("Default value for new entries")> _
        Public Property DefaultValue() As Integer?
            Get
                ' A database null becomes an empty Integer?, so the grid shows no value rather
                ' than 0.
                If myModel.FieldIsNull("DefaultValue") Then
                    Return Nothing
                Else
                    Return myModel.FieldInt("DefaultValue")
                End If
            End Get
            Set(ByVal value As Integer?)
                ' The nullable value is handed to Field as it is; no range or null check is done
                ' here.
                myModel.Field("DefaultValue") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.UserConfigurableColumn, _
                        ColumnAttributesForPropertyGrid.NumericColumn}), _
        System.ComponentModel.Category("Data"), _
        System.ComponentModel.DisplayName("Data Ranges"), _
        System.ComponentModel.Description("Data Ranges for this field"), _
        System.ComponentModel.ReadOnly(True)> _
        Public ReadOnly Property DataRanges() As ValueRangeProperties
            Get
                ' Draft and production columns keep their ranges in separate stores, and IsDraft
                ' picks the lookup. Both lookups are keyed by table and column name, and a new
                ' ValueRangeProperties is built on every read.
                If Me.myModel.IsDraft Then
                    Return New ValueRangeProperties(NNM.NNMDataRangeChecking.GetDRAFTmdlDataRange(Me.DBTableName, Me.DBColName))
                Else
                    Return New ValueRangeProperties(NNM.NNMDataRangeChecking.GetmdlDataRange(Me.DBTableName, Me.DBColName))
                End If
            End Get
        End Property

        ''' <summary>
        ''' Tagged only ColumnAllowsCopyForward, without the user-configurable tag that the other
        ''' data settings carry.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.ColumnAllowsCopyForward}), _
        System.ComponentModel.Category("Data"), _
        System.ComponentModel.DisplayName("Copy Forward"), _
        System.ComponentModel.Description("Whether or not this column gets copied down on new entries.")> _
        Public Property CopyForward() As Boolean
            Get
                ' Stored as a Boolean on the column model, separate from the grid-level
                ' CopyForwardStrategy in UserGridProperties.
                Return myModel.FieldBool("CopyForward")
            End Get
            Set(ByVal value As Boolean)
                myModel.FieldBool("CopyForward") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Caption"), _
        System.ComponentModel.Description("Caption for the column header")> _
        Public Property Caption() As String
            Get
                Return myModel.FieldStr("Caption")
            End Get
            Set(ByVal value As String)

                ' Empty text is refused before the length check, and either failure leaves the
                ' current caption in place. The limit here is the column model's, not DBColDef's.
                If value = "" Then
                    MsgBox("A Caption is required", MsgBoxStyle.OkOnly, "Error")
                    Exit Property
                End If
                If value.Length > myModel.FieldMaxLen("Caption") Then
                    MsgBox("The maximum length for this field is " & myModel.FieldMaxLen("Caption").ToString & ".", MsgBoxStyle.OkOnly, "Error")
                    Exit Property
                End If
                myModel.Field("Caption") = value
            End Set
        End Property

        ''' <summary>
        ''' TooltipText and TooltipTextRO share a display name and both use ShortDescription; the
        ''' single-tag filters TooltipEditable and TooltipReadonly decide whether the editable or
        ''' the read-only form is offered.
        ''' </summary>
        <isoPropertyGridFilter(ColumnAttributesForPropertyGrid.TooltipEditable), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Tooltip Text"), _
        System.ComponentModel.Description("Longer description of the column to display in the tooltip")> _
        Public Property TooltipText() As String
            Get
                Return myModel.DBColDef.FieldStr("ShortDescription")
            End Get
            Set(ByVal value As String)
                ' Text longer than the ShortDescription limit on DBColDef is refused, and the old
                ' tooltip is kept.
                If value.Length > myModel.DBColDef.FieldMaxLen("ShortDescription") Then
                    MsgBox("The maximum length for this field is " & myModel.DBColDef.FieldMaxLen("ShortDescription").ToString & ".", MsgBoxStyle.OkOnly, "Error")
                    Exit Property
                End If
                myModel.DBColDef.Field("ShortDescription") = value
            End Set
        End Property

        <isoPropertyGridFilter(ColumnAttributesForPropertyGrid.TooltipReadonly), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Tooltip Text"), _
        System.ComponentModel.Description("Longer description of the column to display in the tooltip")> _
        Public ReadOnly Property TooltipTextRO() As String
            Get
                Return myModel.DBColDef.FieldStr("ShortDescription")
            End Get
        End Property

        ''' <summary>
        ''' No DisplayName is given, so the grid labels this entry with the property name.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Description("Sizes for this column"), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.ReadOnly(True)> _
        Public ReadOnly Property Size() As SizeProperties
            Get
                ' A new SizeProperties wrapping the same model is created on each read.
                Return New SizeProperties(myModel)
            End Get
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Sample Value"), _
        System.ComponentModel.Description("Sample Value to display in grid designer")> _
        Public Property SampleValue() As String
            Get
                Return myModel.FieldStr("SampleValue")
            End Get
            Set(ByVal value As String)
                ' Empty text always clears the sample without any check. Otherwise the check
                ' follows ColumnType. Number columns and score-tree special columns need IsNumeric
                ' text, so '12.5' passes and 'abc' is refused. Boolean columns take 'true' or
                ' 'false' in any case, such as 'TRUE'. Every other type is stored as typed.
                If value <> "" Then
                    Select Case ColumnType
                        Case modFlowsheetEnums.GridColumnType.Number
                            If IsNumeric(value) = False Then
                                MsgBox("Only numeric values are allowed", MsgBoxStyle.OkOnly, "Invalid Value")
                                Exit Property
                            End If
                        Case modFlowsheetEnums.GridColumnType.Special
                            Select Case myModel.DBColDef.SpecialType
                                Case modFlowsheetEnums.GridSpecialColumnType.ScoreTree
                                    If IsNumeric(value) = False Then
                                        MsgBox("Only numeric values are allowed", MsgBoxStyle.OkOnly, "Invalid Value")
                                        Exit Property
                                    End If
                            End Select
                        Case modFlowsheetEnums.GridColumnType.Boolean
                            If value.ToLower <> "false" AndAlso value.ToLower <> "true" Then
                                MsgBox("Only 'true' and 'false' are allowed", MsgBoxStyle.OkOnly, "Invalid Value")
                                Exit Property
                            End If
                    End Select
                End If
                ' Reached only by empty text or by text that passed its type check; the value is
                ' written to the column model, not to DBColDef.
                myModel.Field("SampleValue") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.Printable}), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Print Label"), _
        System.ComponentModel.Description("Label used on the printout and the interface document")> _
        Public Property PrintLabel() As String
            Get
                Return myModel.DBColDef.FieldStr("PrintLabel")
            End Get
            Set(ByVal value As String)
                ' Follows the same refuse-and-keep length rule, checked against the PrintLabel
                ' limit on DBColDef.
                If value.Length > myModel.DBColDef.FieldMaxLen("PrintLabel") Then
                    MsgBox("The maximum length for this field is " & myModel.DBColDef.FieldMaxLen("PrintLabel").ToString & ".", MsgBoxStyle.OkOnly, "Error")
                    Exit Property
                End If
                myModel.DBColDef.FieldStr("PrintLabel") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Column Type"), _
        System.ComponentModel.Description("The presentation of the column to the user")> _
        Public ReadOnly Property ColumnType() As modFlowsheetEnums.GridColumnType
            Get
                ' Comes from DBColDef.Type and cannot be set through the grid; SampleValue reads
                ' it to choose its check.
                Return myModel.DBColDef.Type
            End Get
        End Property

        ''' <summary>
        ''' Edited through ColorPropertyEditor and kept as text rather than as a color value.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Column Color"), _
        System.ComponentModel.Description("Background Color to use for this column"), _
        System.ComponentModel.Editor(GetType(ColorPropertyEditor), GetType(UITypeEditor)), _
        System.ComponentModel.TypeConverter(GetType(System.ComponentModel.TypeConverter))> _
        Public Property BackColor() As String
            Get
                ' A null field returns Nothing rather than empty text.
                If myModel.FieldIsNull("BackColor") Then
                    Return Nothing
                Else
                    Return myModel.FieldStr("BackColor")
                End If
            End Get
            Set(ByVal value As String)
                ' Nothing, empty text, or text whose integer value is -1 all clear the color by
                ' storing DBNull; any other text, such as '255', is stored as given.
                If value Is Nothing OrElse value = "" OrElse CInt(value) = -1 Then
                    myModel.Field("BackColor") = DBNull.Value
                Else
                    myModel.Field("BackColor") = value
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
