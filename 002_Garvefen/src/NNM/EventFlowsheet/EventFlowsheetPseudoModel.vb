Imports Garvefen.Flowsheet

Namespace NNM.EventFlowsheet
''' =======================================================================================================
''' <summary>
''' Mapping of the the emty "EventsGrid" pseudo flowsheet model, onto an incremental new event table data row 
''' that is one-to-one with an existing event table model..Needed only to facilitate the "Add" of a new event 
''' from the event flowsheet.
''' 
''' (Note that the Get/Set Field(fieldname, value) methods operate onthhe one event table corresponding to the 
''' event
''' </summary>
''' =======================================================================================================
Friend Class EventFlowsheetPseudoModel
    Implements IIsoDataObject


    
    Friend Property DrEntry As DataRow
    Friend Property EventFlowsheetGridDef As mdlGridDefinition
    Public Property modelMgr As FlowsheetEventModelManager

    ' The vitals and observation fields that live on the NrsVitals1 model rather than on DrEntry:
    ' the field getter and setter, GetTableForField and GetColDefForField all route them there.
    Private Shared ReadOnly Vitals1Fields As String() = {"CuffSiteID", "InternalCuffSiteID", "CuffSyst", "CuffDias", "CuffMean",
        "ArtSiteID", "InternalArtSiteID", "ArtSyst", "ArtDias", "ArtMean", "ArtCalib",
        "UACSyst", "UACDias", "UACMean", "UACCalib",
        "ObsID", "InternalObsID"}

    Sub New(dr As DataRow, eventFlowsheetGridDef As mdlGridDefinition, mm As FlowsheetEventModelManager)
        Me.DrEntry = dr
        Me.EventFlowsheetGridDef = eventFlowsheetGridDef
        Me.modelMgr = mm
    End Sub
    Public ReadOnly Property IsNewAndUncommited As Boolean Implements IIsoDataObject.IsNewAndUncommited
        Get
            ' This object only ever stands for a row that has not been committed.
            Return True
        End Get
    End Property

    Public ReadOnly Property FieldExists(FieldName As String) As Boolean Implements IIsoDataObject.FieldExists
        Get
            Return If(DrEntry.Table.Columns.Contains(FieldName), True, False)
        End Get
    End Property

  ''' <summary>
  ''' Returns the field value with the NAME FieldName from the data records that record the event found on the current row 
  ''' of the event flowsheet. Returns the DBNull value if the field could not be found.
  ''' </summary>
  ''' <param name="FieldName"></param>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
    Default Public Property Field(FieldName As String) As Object Implements IIsoDataObject.Field
        Get
            ' The match is case-insensitive, and the value is always 0 whatever the row holds.
            If FieldName.ToLower = "Revision".ToLower Then
                Return 0  ' newly committed row will be "acquired" by the model with revision number 0.
            Else
                ' Reads come from DrEntry, except for the vitals fields that the setter
                ' sends to NrsVitals1, which are read back from that model.
                If Vitals1Fields.Contains(FieldName) Then
                    Return modelMgr.CurrentModelCollection.Item("NrsVitals1").Item(FieldName)
                End If
                Return DrEntry.Item(FieldName)
            End If
        End Get

        Set(value As Object)
            ' These vitals and observation fields are written to the NrsVitals1 model rather than
            ' to DrEntry. The match is case-sensitive, unlike the column search further down.
            If Vitals1Fields.Contains(FieldName) Then

                ' This requires CurrentModelCollection to already hold a model keyed "NrsVitals1".
                modelMgr.CurrentModelCollection.Item("NrsVitals1").Item(FieldName) = value
            Else
                ' Nothing is stored as DBNull so that FieldIsNull, which tests IsDBNull, reports
                ' the field as null.
                If value Is Nothing Then
                    DrEntry.Item(FieldName) = DBNull.Value
                Else
                    DrEntry.Item(FieldName) = value
                End If
            End If
        End Set
    End Property


    Public Property FieldStr(FieldName As String) As String Implements IIsoDataObject.FieldStr
        Get
            Return GenericADO.DbStr(Me(FieldName))
        End Get
        Set(value As String)
            ' The typed setters go through the default property, so they get the same vitals
            ' routing and Nothing handling.
            Me(FieldName) = value
        End Set
    End Property

    Public Property FieldBool(FieldName As String) As Boolean Implements IIsoDataObject.FieldBool
        Get
            Return GenericADO.DbBool(Me(FieldName))
        End Get
        Set(value As Boolean)
            Me(FieldName) = value
        End Set
    End Property

    Public ReadOnly Property FieldIsNull(FieldName As String) As Boolean Implements IIsoDataObject.FieldIsNull
        Get
            Return IsDBNull(Me(FieldName))
        End Get
    End Property
    Public Property FieldDate(FieldName As String) As Date Implements IIsoDataObject.FieldDate
        Get
            Return GenericADO.DbDate(Me(FieldName))
        End Get
        Set(value As Date)
            Me(FieldName) = value
        End Set
    End Property


    Public ReadOnly Property FieldMaxLen(FieldName As String) As Integer Implements IIsoDataObject.FieldMaxLen
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    Public ReadOnly Property TableName As String Implements IIsoDataObject.TableName
        Get
            Return "EventsGrid"
        End Get
    End Property

    Public Property FieldDouble(FieldName As String) As Double Implements IIsoDataObject.FieldDouble
        Get
            Return GenericADO.DbDbl(Me(FieldName))
        End Get
        Set(value As Double)
            Me(FieldName) = value
        End Set
    End Property

    Public Property FieldInt(FieldName As String) As Integer Implements IIsoDataObject.FieldInt
        Get
            Return GenericADO.DbInt(Me(FieldName))
        End Get
        Set(value As Integer)
            Me(FieldName) = value
        End Set
    End Property

    Public Function GetTableForField(fieldName As String) As String

        If Vitals1Fields.Contains(fieldName) Then
            Return "NrsVitals1"
        Else
            ' The first column whose name matches, ignoring case, wins, in the order the
            ' definitions are enumerated.
            For Each fs In Me.modelMgr.FlowsheetTableDefinitions.Values
                For Each c In fs.RelevantColumnCollection
                    If c.DBColumnname.ToLower() = fieldName.ToLower Then Return c.DBTableName
                Next
            Next
            ' An unknown field gives an empty string, not Nothing.
            Return ""
        End If
    End Function


    Public Function GetColDefForField(fieldName As String) As mdlColumnDescriptions

        If Vitals1Fields.Contains(fieldName) Then
            Return ColumnDescriptions.GetColumnDescription("NrsVitals1", fieldName)
        Else
            For Each fs In Me.modelMgr.FlowsheetTableDefinitions.Values
                For Each c In fs.RelevantColumnCollection
                    If c.DBColumnname.ToLower() = fieldName.ToLower Then Return c.DBColDef
                Next
            Next
            ' An unknown field gives Nothing, so callers must check before use.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Updates ANY of the relevant data tables that had changes to its relevant data.
    ''' </summary>
    ''' <param name="newDataPoints">struct as defined in Garvefen.Flowsheet.MonitorTransferData to hold all relevant data.</param>
    ''' <remarks></remarks>
    Public Sub UpdateMonitorTransferData(newDataPoints As MonitorTransferData)

        '==========================================
        ' Step 1: Now improved to update if relevant.
        '==========================================
        For Each fm As mdlFlowsheet In Me.modelMgr.CurrentModelCollection.Values
            ' Every open model is given the same data points, and each one decides whether they
            ' are relevant to it.
            fm.UpdateMonitorTransferData(newDataPoints)
        Next
    End Sub


End Class
End Namespace
