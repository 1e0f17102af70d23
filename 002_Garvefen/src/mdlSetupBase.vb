' Keeps, for a setup record, the list of classifiers linked to it and stores those links as rows
' in CodeClassifications, keyed by a code type and a value from the record's primary key.
' DtEntryClassifiers is built on first read and cached, and SaveClassifiers writes back whatever
' the caller has changed in it. Commit saves the base record and then the classifiers, while
' Delete removes the classifiers and then the base record. Each of these joins a transaction
' already open on the connection or opens its own, and it commits or rolls back only one it
' opened. All classifier work is skipped unless the application is appNNM.
Imports Garvefen.NNM

Public MustInherit Class mdlSetupBaseWithClassifiers : Inherits mdlSetupBase
  ''' <summary>
  ''' Stays Nothing until DtEntryClassifiers is first read, then holds the same table (possibly
  ''' edited by callers) until the object is discarded.
  ''' </summary>
  Private _dtEntryClassifiers As DataTable

#Region "Properties"
  Public Overridable ReadOnly Property DtEntryClassifiers() As DataTable
    Get
      ' Outside NNM, LoadEntryClassifiers exits at once, so the cached table has its columns but
      ' no rows.
      If _dtEntryClassifiers Is Nothing Then
        CreateDtEntryClassifiers()
        LoadEntryClassifiers()
      End If
      Return _dtEntryClassifiers
    End Get
  End Property

  ''' <summary>
  ''' Used to assoicate classifiers with this object in NNM.  Without this, NNM won't show classifiers on any of freetext fields.
  ''' </summary>
  Protected Overridable ReadOnly Property ClassifierCodeID() As Object
    Get
      ' Takes the first key column not named OrgID (case-insensitive) and returns its value from
      ' the current row; a key of (OrgID, Code) yields Code's value, and a key made only of OrgID
      ' throws.
      For Each col As DataColumn In Me.PrimaryKey
        If col.ColumnName.ToLower <> "orgid" Then
          Return Me.DrEntry(col)
        End If
      Next
      Throw New InvalidOperationException("Primary Key Needed for Classifier logic.")
    End Get
  End Property

  ''' <summary>
  ''' Controls which group of classifiers we will pull for this object type.
  ''' </summary>
  Protected Overridable ReadOnly Property ClassifierCodeType() As String
    Get
      ' The result is used both as a flag column name in CodeClassifiers and as the CodeType value
      ' stored in CodeClassifications.
      Select Case LCase(Me.TableName)
        Case "resuscitationprocedures"
          'This is the old id, pre-NNM which is still being used for this display.
          Return "InfantAdmitResuscitations"
        Case Else
          Return TableName
      End Select
    End Get
  End Property
#End Region

  Public Sub New(ByVal DataSeed As ModelDataSeed)
    Me.New(DataSeed.Connection, DataSeed.DbApp, DataSeed.UserID, DataSeed.Da, DataSeed.Dr)
  End Sub
  Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Da As System.Data.Common.DbDataAdapter, ByVal DrEntry As DataRow)
    MyBase.New(Cn, App, UserID, Da, DrEntry)
  End Sub

#Region "Table Properties"
  Public Overrides Default Property Field(ByVal FieldName As String) As Object
    Get
      ' Only the read side is special-cased; setting "dtentryclassifiers" goes straight to the
      ' base indexer like any other name.
      Select Case FieldName.ToLower
        Case "dtentryclassifiers"
          Return Me.DtEntryClassifiers
        Case Else
          Return MyBase.Field(FieldName)
      End Select
    End Get
    Set(ByVal Value As Object)
      MyBase.Field(FieldName) = Value
    End Set
  End Property
#End Region

#Region "Commit/Save Procedures"
  Public Overrides Function Commit() As Boolean
    Dim Tx As IDbTransaction = Nothing
    Dim WeStartedTransaction As Boolean = False

    Try
      'See if someone started a transaction
      Tx = GenericADO.CnGetTransaction(Connection)

      If Tx Is Nothing Then
        WeStartedTransaction = True
        Tx = GenericADO.CnBeginTransaction(Connection)
      End If

      ' A failed base save returns False before any classifier rows are written.
      If Not MyBase.Commit Then
        'An error occured.  Abort
        If WeStartedTransaction Then GenericADO.CnRollbackTransaction(Connection)
        Return False
      End If

      SaveClassifiers()

      ' A transaction owned by a caller is left open for that caller to commit or roll back.
      If WeStartedTransaction Then Tx.Commit()

      Return True

    Catch ex As Exception
      'Rollback anything we did if we started the transaction.
      If WeStartedTransaction Then GenericADO.CnRollbackTransaction(Connection)
      Throw
    End Try

  End Function

  Public Overrides Function Delete() As Boolean
    Dim Tx As IDbTransaction = Nothing
    Dim WeStartedTransaction As Boolean = False

    Try
      'See if someone started a transaction
      Tx = GenericADO.CnGetTransaction(Connection)

      If Tx Is Nothing Then
        WeStartedTransaction = True
        Tx = GenericADO.CnBeginTransaction(Connection)
      End If

      ' Links go first so a failed base delete, inside a transaction this method opened, also
      ' rolls them back.
      DeleteClassifiers()

      If Not MyBase.Delete() Then
        'An error occured.  Abort
        If WeStartedTransaction Then GenericADO.CnRollbackTransaction(Connection)
        Return False
      End If

      If WeStartedTransaction Then Tx.Commit()

      Return True

    Catch ex As Exception
      'Rollback anything we did if we started the transaction.
      If WeStartedTransaction Then GenericADO.CnRollbackTransaction(Connection)
      Throw
    End Try

  End Function
#End Region

#Region "Classifier Procedures"
  Protected Overridable Sub LoadEntryClassifiers()
    Dim SQL As String = ""
    If Me.ApplicationDB <> GarvefenAppsEnum.appNNM Then
      Exit Sub
    Else
      Dim da As System.Data.Common.DbDataAdapter = Nothing
      Dim dt As System.Data.DataTable = Nothing
      ' Gets every classifier flagged for this code type, with its code in capitals appended to
      ' the description.
      SQL = "Select [CodeClassifierID], Active, [Description] + '  (' + UPPER(CodeClassifierID) + ')' As Description  from CodeClassifiers WHERE " & Me.ClassifierCodeType & " = 1"
      GenericADO.CreateDaAndFillDs(da, Me.Connection, SQL, , , dt, GenericADO.CnGetTransaction(Me.Connection))

      Dim daExists As System.Data.Common.DbDataAdapter = Nothing
      Dim dtExists As System.Data.DataTable = Nothing
      ' A new record has no stored key value yet, so only link rows whose CodeValue is null are
      ' matched.
      If Me.IsNewAndUncommited Then
        SQL = "select CodeClassifierID from CodeClassifications WHERE CodeValue IS NULL"
      Else
        SQL = "select CodeClassifierID from CodeClassifications WHERE CodeValue = " & GenericADO.SQLStr(Me.ClassifierCodeID) & " AND CodeType = " & GenericADO.SQLStr(Me.ClassifierCodeType)
      End If
      GenericADO.CreateDaAndFillDs(daExists, Me.Connection, SQL, , , dtExists, GenericADO.CnGetTransaction(Me.Connection))

      'Add active classifiers first
      Me._dtEntryClassifiers.Clear()
      For Each dr As DataRow In dt.Rows
        If dtExists.Select("CodeClassifierID = " & GenericADO.SQLStr(GenericADO.DbStr(dr("CodeClassifierID")))).Count > 0 Then
          Me._dtEntryClassifiers.Rows.Add(GenericADO.DbStr(dr("CodeClassifierID")), True, GenericADO.DbStr(dr("Description")))
        ElseIf GenericADO.DbBool(dr.Item("Active")) Then
          Me._dtEntryClassifiers.Rows.Add(GenericADO.DbStr(dr("CodeClassifierID")), False, GenericADO.DbStr(dr("Description")))
        End If
      Next
      ' ToTable replaces the cached table with a copy whose rows are stored in this sorted order,
      ' linked entries first and then by description.
      Dim dvEntryClassifiers As DataView = Me._dtEntryClassifiers.DefaultView
      dvEntryClassifiers.Sort = "Active DESC, Description ASC"
      Me._dtEntryClassifiers = dvEntryClassifiers.ToTable
    End If
  End Sub


  ''' <summary>
  ''' Rows.Add in LoadEntryClassifiers passes values by position, so the column order here must stay
  ''' ID, Active, Description.
  ''' </summary>
  Private Sub CreateDtEntryClassifiers()
    Me._dtEntryClassifiers = New DataTable()
    Me._dtEntryClassifiers.Columns.Add("CodeClassifierID", GetType(String))
    Me._dtEntryClassifiers.Columns.Add("Active", GetType(Boolean))
    Me._dtEntryClassifiers.Columns.Add("Description", GetType(String))
  End Sub

  Protected Overridable Function SaveClassifiers() As Boolean
    Dim Tx As IDbTransaction = Nothing
    Dim WeStartedTransaction As Boolean = False

    Try
      If Me.ApplicationDB <> GarvefenAppsEnum.appNNM Then
        Return True
      End If

      Dim SQL As String = ""
      ' An empty list writes nothing, so existing links are kept rather than cleared.
      If Me.DtEntryClassifiers.Rows.Count <= 0 Then
        Return True
      Else
        Dim da As System.Data.Common.DbDataAdapter = Nothing
        Dim ds As DataTable = Nothing
        SQL = "select * from CodeClassifications WHERE CodeValue = " & GenericADO.SQLStr(Me.ClassifierCodeID) & " AND CodeType = " & GenericADO.SQLStr(Me.ClassifierCodeType)

        Dim dsActiveCodeClassifiers As DataTable = Nothing

        'See if someone started a transaction
        Tx = GenericADO.CnGetTransaction(Me.Connection)

        If Tx Is Nothing Then
          WeStartedTransaction = True
          Tx = GenericADO.CnBeginTransaction(Me.Connection)
        End If

        ' Current links for this record, loaded with full update commands so added and deleted
        ' rows can be written back.
        GenericADO.CreateDaAndFillDs(da, Me.Connection, SQL, GenericADO.DaCommands.dacAll, True, ds, Tx)

        SQL = "SELECT CodeClassifierID FROM CodeClassifiers WHERE [" & Me.ClassifierCodeType & "] = 1"
        Dim daActiveCodeClassifiers As System.Data.Common.DbDataAdapter = Nothing
        ' Used to refuse links to classifiers no longer flagged for this code type.
        GenericADO.CreateDaAndFillDs(daActiveCodeClassifiers, Me.Connection, SQL, GenericADO.DaCommands.dacNone, True, dsActiveCodeClassifiers, Tx)

        Dim dr As DataRow = Nothing
        Dim drCodeClassifier As DataRow = Nothing
        ' One server timestamp is shared by every row added in this pass.
        Dim CurrentDateTime As DateTime = GenericADO.SQLServerDateTime(Me.Connection)
        For Each drClassifier As DataRow In Me.DtEntryClassifiers.Rows
          dr = ds.Select("CodeClassifierID = " & GenericADO.SQLStr(GenericADO.DbStr(drClassifier("CodeClassifierID")))).FirstOrDefault
          ' Checked Active with no stored link adds a link, unchecked with a stored link deletes
          ' it, and any other pair is left alone; e.g. B checked and unstored adds one row, A
          ' unchecked and stored deletes one.
          If GenericADO.DbBool(drClassifier("Active")) And dr Is Nothing Then
            'Add it if a classifier is Active and not already on the form.
            If Not dsActiveCodeClassifiers.Rows.Find(drClassifier("CodeClassifierID")) Is Nothing Then
              '*** ADD ***
              drCodeClassifier = ds.NewRow
              drCodeClassifier("CodeType") = Me.ClassifierCodeType
              drCodeClassifier("CodeValue") = Me.ClassifierCodeID
              drCodeClassifier("CodeClassifierID") = drClassifier("CodeClassifierID")
              drCodeClassifier("UpdatedBy") = Me.UserID
              drCodeClassifier("UpdatedOn") = CurrentDateTime
              ds.Rows.Add(drCodeClassifier)
            End If
          ElseIf Not GenericADO.DbBool(drClassifier("Active")) And Not dr Is Nothing Then
            dr.Delete()
          End If
        Next
        ' The audit call comes before da.Update, while the rows still carry their pending Added
        ' and Deleted states.
        clsNNMAudit.AuditNNMDataTable(Connection, UserID, , ds)
        da.Update(ds)

        If WeStartedTransaction Then Tx.Commit()
      End If
      Return True
    Catch ex As Exception
      'Rollback anything we did if we started the transaction.
      If WeStartedTransaction Then GenericADO.CnRollbackTransaction(Connection)
      Throw
    End Try

  End Function

  Protected Overridable Function DeleteClassifiers() As Boolean
    Dim Tx As IDbTransaction = Nothing
    Dim WeStartedTransaction As Boolean = False

    Try
      ' A record never saved has no stored links to remove.
      If Me.ApplicationDB <> GarvefenAppsEnum.appNNM OrElse Me.IsNewAndUncommited Then
        Return True
      End If

      Dim SQL As String = ""
      Dim da As System.Data.Common.DbDataAdapter = Nothing
      Dim ds As DataTable = Nothing
      SQL = "select * from CodeClassifications WHERE CodeValue = " & GenericADO.SQLStr(Me.ClassifierCodeID) & " AND CodeType = " & GenericADO.SQLStr(Me.ClassifierCodeType)

      'See if someone started a transaction
      Tx = GenericADO.CnGetTransaction(Me.Connection)

      If Tx Is Nothing Then
        WeStartedTransaction = True
        Tx = GenericADO.CnBeginTransaction(Me.Connection)
      End If

      GenericADO.CreateDaAndFillDs(da, Me.Connection, SQL, GenericADO.DaCommands.dacUpdate, True, ds, Tx)
      ' With no stored links there is nothing to audit or update, but a transaction opened here is
      ' still committed below.
      If ds.Rows.Count > 0 Then
        For Each dr As DataRow In ds.Rows
          dr.Delete()
        Next

        clsNNMAudit.AuditNNMDataTable(Connection, UserID, , ds)
        da.Update(ds)
      End If
      If WeStartedTransaction Then Tx.Commit()

      Return True
    Catch ex As Exception
      'Rollback anything we did if we started the transaction.
      If WeStartedTransaction Then GenericADO.CnRollbackTransaction(Connection)
      Throw
    End Try

  End Function
#End Region
End Class

Public Class mdlSetupBase : Inherits mdlBase

#Region " constructor destructor "
  Public Sub New(ByVal DataSeed As ModelDataSeed)
    Me.New(DataSeed.Connection, DataSeed.DbApp, DataSeed.UserID, DataSeed.Da, DataSeed.Dr)
  End Sub
  Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Da As System.Data.Common.DbDataAdapter, ByVal DrEntry As DataRow)
    MyBase.New(Cn, App, UserID, Da, DrEntry)

    ' Defaults are applied only to rows not yet committed, so values loaded from the database are
    ' never overwritten.
    If Me.IsNewAndUncommited Then
      Me.SetDefaultValues()
    End If
  End Sub
#End Region

#Region "Defaults"
  Protected Overrides Sub SetDefaultValues()
    MyBase.SetDefaultValues()
    ' Tables without an Active column are left untouched.
    If Me.FieldExists("Active") Then Me.FieldBool("Active") = True
  End Sub
#End Region

#Region "Methods"
  ''' <summary>
  ''' SearchSQL counts as "in use" when its scalar result is not Nothing; new records always pass,
  ''' and on failure the error text adds a deactivation hint when the table has an Active field.
  ''' </summary>
  Protected Overridable Function Validate_EntryIsNotInUse(ByVal LocationDesc As String, ByVal SearchSQL As String) As Boolean
    If Me.IsNewAndUncommited Then Return True

    If GenericADO.ExecScalar(Me.Connection, SearchSQL, GenericADO.CnGetTransaction(Me.Connection)) IsNot Nothing Then
      Me.SetError("Entry In Use", "The entry you are attempting to delete is being used in one or more " & LocationDesc & "." & vbCrLf & vbCrLf & "This entry cannot be deleted." & IfStr(Me.FieldExists("Active"), "  However, it can be deactivated which will keep it in the database but will not allow it to be used in the future."))
      Return False
    Else
      Return True
    End If
  End Function
#End Region

#Region "Transaction Processing"
  ''' <summary>
  ''' The empty override stops the base class from writing an insert audit entry.
  ''' </summary>
  Protected Overrides Sub AuditEntryInsert()
    'There is no insert culture field.
  End Sub
#End Region

End Class
