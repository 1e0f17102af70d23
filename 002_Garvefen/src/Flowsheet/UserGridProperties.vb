' Exposes grid-wide flowsheet settings to a property grid by wrapping a mdlGridDefinition and
' reading and writing its fields by name. Enum-valued settings are stored as integers on the model
' and cast back to the enum when read. EnumerationTypeConverter lets the grid show their
' descriptions instead of member names. As with the column properties, isoPropertyGridFilter tags
' mark which grids each setting belongs to.
Imports System.ComponentModel
Imports System.ComponentModel.TypeConverter
Imports System.ComponentModel.Design.ComponentDesigner

Namespace Flowsheet
    Public Class UserGridProperties

        ''' <summary>
        ''' Private so that every instance wraps a model.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' The model is held for the lifetime of the object.
        ''' </summary>
        Sub New(ByVal mdl As mdlGridDefinition)
            myModel = mdl
        End Sub

        ''' <summary>
        ''' This model is the only state; every property reads and writes through it.
        ''' </summary>
        Private WithEvents myModel As mdlGridDefinition


#Region "Public Properties"
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Display"), _
        System.ComponentModel.DisplayName("Requested Width (Pixels)"), _
        System.ComponentModel.Description("Total number of pixels for this grid's ""default size"" based on the column sizes."), _
        System.ComponentModel.ReadOnly(True)> _
        Public ReadOnly Property TotalRequestedWidth() As Integer
            Get
                ' Reports the width the model holds in MyWidthCalculatedAndAssignedByUIGrid; it
                ' cannot be set here.
                Return myModel.MyWidthCalculatedAndAssignedByUIGrid
            End Get
        End Property

        ''' <summary>
        ''' Tagged GridAllowsDefaultValue, the same tag the column-level DefaultValue property
        ''' carries.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.GridAllowsDefaultValue}), _
        System.ComponentModel.Category("Behavior"), _
        System.ComponentModel.DisplayName("Allow Default Values"), _
        System.ComponentModel.Description("Whether or not the grid allows for default values (not user settable)")> _
        Public Property AllowDefaultColumnValues() As Boolean
            Get
                ' Stored as a Boolean field on the grid model, with no validation when set.
                Return myModel.FieldBool("AllowDefaultColumnValues")
            End Get
            Set(ByVal value As Boolean)
                myModel.FieldBool("AllowDefaultColumnValues") = value
            End Set
        End Property

        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.Category("Behavior"), _
        System.ComponentModel.DisplayName("Require Comments for Revision"), _
        System.ComponentModel.Description("Turning this on will require the user to enter a comment in order to save a revision.")> _
        Public Property RequireCommentForRevision() As Boolean
            Get
                Return myModel.FieldBool("RequireCommentForRevision")
            End Get
            Set(ByVal value As Boolean)
                myModel.FieldBool("RequireCommentForRevision") = value
            End Set
        End Property

        ''' <summary>
        ''' The converter shows each FlowsheetCopyForwardStrategy member by its description and maps
        ''' a chosen description back to that member.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.GridAllowsCopyForward}), _
        System.ComponentModel.TypeConverter(GetType(EnumerationTypeConverter)), _
        System.ComponentModel.Category("Behavior"), _
        System.ComponentModel.DisplayName("Copy Forward on New"), _
        System.ComponentModel.Description("Allows you to define whether or not to copy data to new entries from prior entries.")> _
        Public Property CopyForward() As modFlowsheetEnums.FlowsheetCopyForwardStrategy
            Get
                ' The stored integer is cast straight to the enum; an integer with no matching
                ' member is not rejected here.
                Return CType(myModel.FieldInt("CopyForwardStrategy"), modFlowsheetEnums.FlowsheetCopyForwardStrategy)
            End Get
            Set(ByVal value As modFlowsheetEnums.FlowsheetCopyForwardStrategy)
                ' Whatever strategy was chosen for the "NrsIVs" table, strategy None is stored after
                ' the message. Every other table stores the chosen value.
                If myModel.FieldStr("TableName") = "NrsIVs" Then
                    MsgBox("IVs cannot be set to Copy Forward", MsgBoxStyle.OkOnly, "Error")
                    myModel.FieldInt("CopyForwardStrategy") = modFlowsheetEnums.FlowsheetCopyForwardStrategy.None
                Else
                    myModel.FieldInt("CopyForwardStrategy") = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same integer-backed enum pattern as CopyForward, but uses its own field, has
        ''' no table restriction, and is tagged only O2Grid.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.O2Grid}), _
        System.ComponentModel.TypeConverter(GetType(EnumerationTypeConverter)), _
        System.ComponentModel.Category("Behavior"), _
        System.ComponentModel.DisplayName("Copy O2 Forward on New"), _
        System.ComponentModel.Description("Allows you to define whether or not to copy oxygen therapy data to new entries from prior entries.")> _
        Public Property O2CopyForwardStrategy() As modFlowsheetEnums.FlowsheetCopyForwardStrategy
            Get
                ' Reads O2CopyForwardStrategy rather than CopyForwardStrategy, so the two settings
                ' are independent.
                Return CType(myModel.FieldInt("O2CopyForwardStrategy"), modFlowsheetEnums.FlowsheetCopyForwardStrategy)
            End Get
            Set(ByVal value As modFlowsheetEnums.FlowsheetCopyForwardStrategy)
                myModel.FieldInt("O2CopyForwardStrategy") = value
            End Set
        End Property

        ''' <summary>
        ''' Tagged NoRestriction; it is stored in RevisionLimitStrategy as an integer and cast back
        ''' like the copy-forward settings.
        ''' </summary>
        <isoPropertyGridFilter(New ColumnAttributesForPropertyGrid() {ColumnAttributesForPropertyGrid.NoRestriction}), _
        System.ComponentModel.TypeConverter(GetType(EnumerationTypeConverter)), _
        System.ComponentModel.Category("Behavior"), _
        System.ComponentModel.DisplayName("Limit Revisions"), _
        System.ComponentModel.Description("Allows you to limit revisions to certain users")> _
        Public Property RevisionLimitStrategy() As modFlowsheetEnums.FlowsheetRevisionLimitStrategy
            Get
                Return CType(myModel.FieldInt("RevisionLimitStrategy"), modFlowsheetEnums.FlowsheetRevisionLimitStrategy)
            End Get
            Set(ByVal value As modFlowsheetEnums.FlowsheetRevisionLimitStrategy)
                myModel.FieldInt("RevisionLimitStrategy") = value
            End Set
        End Property
#End Region

    End Class
End Namespace
