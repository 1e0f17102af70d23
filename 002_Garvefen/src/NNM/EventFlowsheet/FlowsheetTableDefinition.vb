' Copies a named flowsheet table's relevant grid columns between a flowsheet model and a DataRow
' in either direction, and decides whether a model holds changes worth saving. The constructor
' creates RelevantColumnCollection empty, so callers must fill it before the per-column work in
' the three methods does anything. StoreComments, off by default, adds the LongComments field to
' all three operations. GridDefForThisTable looks up the table's grid definition by TableName.
Imports Garvefen.NNM.Flowsheet
Imports Garvefen.Flowsheet

Namespace NNM.EventFlowsheet
Public Class FlowsheetTableDefinition
    Public Property TableName As String
    Public Property RelevantColumnCollection As isoCollection(Of Garvefen.Flowsheet.mdlGridColumnDefinition)
    Private _Modelset As Garvefen.Flowsheet.mstFlowsheet

    Public Property Modelset As Garvefen.Flowsheet.mstFlowsheet
        Get
            Return _Modelset
        End Get
        Set(value As Garvefen.Flowsheet.mstFlowsheet)
            _Modelset = value
        End Set
    End Property
    Public ReadOnly Property GridDefForThisTable As Garvefen.Flowsheet.mdlGridDefinition
        Get
            Return FlowsheetGridDefinitions.gridDefinitions.Item(TableName)
        End Get
    End Property
    Public Sub New(tableName As String, infant As NNMInfant)
        Me.TableName = tableName
        RelevantColumnCollection = New isoCollection(Of Garvefen.Flowsheet.mdlGridColumnDefinition)
    End Sub

    Private _StoreComments As Boolean = False
    ''' <summary>
    ''' If true will save the long comments to the table if it exists. 
    ''' Disabled by default because of the way that we store long comments in the FNL and FNF tables. To properly
    ''' enable comments we will need to migrate the table.
    ''' </summary>
    Public Property StoreComments As Boolean
        Get
            Return _StoreComments
        End Get
        Set(value As Boolean)
            _StoreComments = value
        End Set
    End Property
    Public Sub UpdateModelFromDatarow(ByVal mdl As Garvefen.Flowsheet.mdlFlowsheet, drEntry As DataRow)
        For Each mdlCol In RelevantColumnCollection.AsEnumerable
            ' This runs once per relevant column, so when the collection is empty DataTime is not
            ' copied to the model.
            mdl.Item("DataTime") = drEntry.Item("DataTime")
            ' Values are compared in their DbStr string form, so a column is rewritten only when
            ' that form differs.
            If GenericADO.DbStr(mdl.Item(mdlCol.DBColumnname)) <> GenericADO.DbStr(drEntry.Item(mdlCol.DBColumnname)) Then
                mdl.Item(mdlCol.DBColumnname) = drEntry.Item(mdlCol.DBColumnname)
                ' The companion Internal column is checked on the model only, so the row is
                ' expected to carry it too whenever the model does. It is copied only when the
                ' visible column changed.
                If mdl.FieldExists("Internal" & mdlCol.DBColumnname) Then
                    mdl.Item("Internal" & mdlCol.DBColumnname) = drEntry.Item("Internal" & mdlCol.DBColumnname)
                End If
            End If
        Next
        If StoreComments Then
            ' When enabled, LongComments is always overwritten with its string form, with no
            ' comparison first.
            mdl.FieldStr("LongComments") = GenericADO.DbStr(drEntry.Item("LongComments"))
        End If
    End Sub
    Public Sub UpdateDatarowFromModel(ByVal mdl As Garvefen.Flowsheet.mdlFlowsheet, drEntry As DataRow)
        For Each mdlCol In RelevantColumnCollection.AsEnumerable
            ' The reverse copy never writes DataTime to the row. Only columns whose string form
            ' differs are touched, so unchanged row cells keep their state.
            If GenericADO.DbStr(mdl.Item(mdlCol.DBColumnname)) <> GenericADO.DbStr(drEntry.Item(mdlCol.DBColumnname)) Then
                drEntry.Item(mdlCol.DBColumnname) = mdl.Item(mdlCol.DBColumnname)
                If mdl.FieldExists("Internal" & mdlCol.DBColumnname) Then
                    drEntry.Item("Internal" & mdlCol.DBColumnname) = mdl.Item("Internal" & mdlCol.DBColumnname)
                End If
            End If
        Next
        If StoreComments Then
            drEntry.Item("LongComments") = mdl.Item("LongComments")
        End If

    End Sub
    'Added functionality to notice changes from blank data when adding new rows.
    Public Function ModelHasRelevantChanges(mdl As mdlFlowsheet) As Boolean
        ' An existing model is compared against the version under revision. Without one, the row
        ' is treated as new and compared with blank data.
        If mdl.mdlBeingRevised IsNot Nothing Then
            For Each gdc In RelevantColumnCollection.AsEnumerable
                ' This check sits inside the loop, so with no relevant columns a DataTime change
                ' alone is not reported.
                If mdl.FieldStr("DataTime") <> mdl.mdlBeingRevised.FieldStr("DataTime") Then Return True
                ' Number and ScoreTree columns compare as decimals, so 5 and 5.00 count as equal
                ' even though their strings differ.
                If gdc.DBColDef.Type = modFlowsheetEnums.GridColumnType.Number OrElse (gdc.DBColDef.Type = modFlowsheetEnums.GridColumnType.Special AndAlso gdc.DBColDef.SpecialType = modFlowsheetEnums.GridSpecialColumnType.ScoreTree) Then
                    If mdl.FieldDecimal(gdc.DBColumnname) = mdl.mdlBeingRevised.FieldDecimal(gdc.DBColumnname) Then
                        Continue For
                    Else
                        Return True
                    End If
                Else

                    ' All other column types need an exact string match.
                    If mdl.FieldStr(gdc.DBColumnname) = mdl.mdlBeingRevised.FieldStr(gdc.DBColumnname) Then
                        Continue For
                    Else
                        Return True
                    End If
                End If
            Next
            If StoreComments AndAlso mdl.FieldStr("LongComments") <> mdl.mdlBeingRevised.FieldStr("LongComments") Then Return True

        Else
            For Each gdc In RelevantColumnCollection.AsEnumerable
                ' For a new row, any relevant field with a value counts as a change.
                If Not mdl.FieldIsNullOrEmpty(gdc.DBColumnname) Then
                    Return True
                End If
            Next
            If StoreComments AndAlso mdl.FieldStr("LongComments") <> "" Then Return True
        End If
        ' No relevant difference was found, so there is nothing to save.
        Return False
    End Function
End Class
End Namespace
