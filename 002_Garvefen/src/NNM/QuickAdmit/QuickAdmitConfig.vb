Imports Garvefen.NNM.QuickAdmit

Namespace NNM.QuickAdmit
''' <summary>
''' Shared front for the live quick admit field list. Every member forwards to the one instance
''' built in the shared constructor, so all callers share the same cached row and its unsaved edits.
''' </summary>
Public Class QuickAdmitConfig
    ' This class is used to track and manage the fields that the user has decided to include during the quick admit process.
    Protected Shared Property Instance As QuickAdmitConfigInstance

    Sub New()

    End Sub

    Shared Sub New()
        Instance = New QuickAdmitConfigInstance("QuickAdmitFields")
    End Sub

    Public Shared Property SelectedFields() As String
        Get
            Return Instance.SelectedFields
        End Get
        Set(value As String)
            Instance.SelectedFields = value
        End Set
    End Property

    Public Shared ReadOnly Property SelectedFieldsAsArray() As String()
        Get
            Return Instance.SelectedFieldsAsArray
        End Get
    End Property

    ''' <summary>
    ''' The match ignores case and surrounding spaces.
    ''' </summary>
    Public Shared ReadOnly Property HasField(FieldName As String) As Boolean
        Get
            Return Instance(FieldName)
        End Get
    End Property

    Public Shared Property UpdatedBy() As String
        Get
            Return Instance.UpdatedBy()
        End Get
        Set(value As String)
            Instance.UpdatedBy() = value
        End Set
    End Property

    Public Shared Property UpdatedOn() As Date
        Get
            Return Instance.UpdatedOn()
        End Get
        Set(value As Date)
            Instance.UpdatedOn = value
        End Set
    End Property

    ''' <summary>
    ''' Drops the cached table so the next access reloads the setting from the database, discarding
    ''' unsaved edits.
    ''' </summary>
    Public Shared Sub Clear()
        Instance.Clear()
    End Sub

    Public Shared Sub Save()
        Instance.Save()
    End Sub

    Public Shared Function Validate(ByRef Err As String) As Boolean
        Return Instance.Validate(Err)
    End Function

    Public Shared Function HasChanges() As Boolean
        Return Instance.HasChanges()
    End Function

    ' Much of this can be done simply by grabbing the information from Instance
    Public Class QuickAdmitConfigInstance
        Protected _dtSelectedFields As DataTable
        Protected _settingName As String

        ' This constant is used to represent the character that distinguishes different fields.
        Const DELIMITER As Char = ";"c

        Protected Sub New()
        End Sub

        Public Sub New(SettingName As String)
            _settingName = "QuickAdmitFields"
        End Sub

        ''' <summary>
        ''' Loads the setting row once and reuses the cached table until Clear. If the row is
        ''' missing or its CurrentValue is empty, defaults are written and saved before the row is
        ''' returned.
        ''' </summary>
        Private Function SelectedFieldsDataRow() As DataRow
            If _dtSelectedFields Is Nothing Then
                ' Creates and fills the quick admit fields datatable (in instance)

                CreateAndFillDt("select TOP 1 * from Settings where Setting = " & GenericADO.SQLStr(_settingName), _dtSelectedFields, True, Nothing)
                _dtSelectedFields.TableName = "Settings"
                If _dtSelectedFields.Rows.Count = 0 Then
                    CreateDefaults()
                ElseIf GenericADO.DbStr(_dtSelectedFields.Rows(0)("CurrentValue")) = "" Then
                    ' Setting value may not be set
                    CreateDefaults()
                End If
            End If

            Return _dtSelectedFields.Rows(0)
        End Function

        ''' <summary>
        ''' Keeps only names that FieldDefinitions knows, in their stored order. Example:
        ''' "A;Bogus;B" becomes "A;B".
        ''' </summary>
        Private Sub CheckAndRepair()
            ' Makes sure fields in the list and the updated field training list are valid field definitions 
            ' Otherwise issues are encountered when trying to save nonsense data into Mosaiq

            Dim updatedField As Boolean = HasChanges()
            Dim fieldList As New List(Of String)

            For Each s In GenericADO.DbStr(SelectedFieldsDataRow()("CurrentValue")).Split(DELIMITER)
                If FieldDefinitions.ItemByFieldName(s) IsNot Nothing Then
                    fieldList.Add(s)
                End If
            Next

            Dim validFieldListResults As String = String.Join(";", fieldList.ToArray)

            ' Writing only when the filtered list differs keeps a read from marking the row
            ' changed and saving every time.
            If GenericADO.DbStr(SelectedFieldsDataRow()("CurrentValue")) <> validFieldListResults Then
                SelectedFieldsDataRow()("CurrentValue") = String.Join(";", fieldList.ToArray())
                ' Save commits the whole row when it has any change, so other pending edits to
                ' this row are saved here too.
                Save()
            End If
        End Sub

        ''' <summary>
        ''' The default list is every required field plus the two extras, in FieldDefinitions order.
        ''' It is saved immediately. Overridable so the draft can copy the live list instead.
        ''' </summary>
        Protected Overridable Sub CreateDefaults()
            ' Initialize these "extra" fields by default
            Dim extraFields As String() = {"InfantBirthLength", "InfantHeadCirc"}

            ' Grabs all of the fields that are required and add these in as default fields
            Dim strDefault As String = Nothing

            For Each Item As FieldDef In FieldDefinitions.Items
                If Item.IsRequired Or extraFields.Contains(Item.FieldName) Then
                    strDefault = CCM(strDefault, Item.FieldName, ";")
                End If
            Next

            ' With no row, a new one is added and Save inserts it. Otherwise the existing empty
            ' row is overwritten and Save updates it.
            If _dtSelectedFields.Rows.Count = 0 Then
                Dim drNew As DataRow = _dtSelectedFields.NewRow()

                drNew("Setting") = _settingName
                drNew("CurrentValue") = strDefault
                drNew("Attributes") = 0  ' Clears the attributes field (setting is not encrypted) 
                drNew("UpdatedBy") = "Garvefen"
                drNew("UpdatedOn") = SQLServerDateTime()

                _dtSelectedFields.Rows.Add(drNew)
            Else

                Dim drNew As DataRow = _dtSelectedFields.Rows(0)

                drNew("CurrentValue") = strDefault
                drNew("Attributes") = 0 ' Clears the attributes field (setting is not encrypted)
                drNew("UpdatedBy") = "Garvefen"
                drNew("UpdatedOn") = SQLServerDateTime()
            End If

            Save()
        End Sub

        ''' <summary>
        ''' Reading repairs first, so the getter can write to the database. The setter only changes
        ''' the cached row; nothing is stored until Save.
        ''' </summary>
        Public Property SelectedFields() As String
            Get
                CheckAndRepair() ' Check and repair the value before checking its output
                Return GenericADO.DbStr(SelectedFieldsDataRow()("CurrentValue"))
            End Get
            Set(value As String)
                SelectedFieldsDataRow()("CurrentValue") = value
            End Set
        End Property

        ' Gets selected fields as an array
        Public ReadOnly Property SelectedFieldsAsArray() As String()
            Get
                ' An empty list splits into one empty string, not an empty array.
                Return SelectedFields.Split(DELIMITER)
            End Get
        End Property

        ' Checks to see if a certain field has been selected to be used in quick admit process
        Default Public ReadOnly Property HasField(FieldName As String) As Boolean
            Get
                ' This iterates through all of the selected fields and determines if any one of them matches
                For Each sf In SelectedFieldsAsArray
                    If Trim(sf).ToLower = Trim(FieldName).ToLower Then
                        Return True
                    End If
                Next

                Return False
            End Get

        End Property

        Public Property UpdatedBy() As String
            Get
                Return GenericADO.DbStr(SelectedFieldsDataRow()("UpdatedBy"))
            End Get
            Set(value As String)
                SelectedFieldsDataRow()("UpdatedBy") = value
            End Set
        End Property

        Public Property UpdatedOn() As Date
            Get
                Return GenericADO.DbDate(SelectedFieldsDataRow()("UpdatedOn"))
            End Get
            Set(value As Date)
                SelectedFieldsDataRow()("UpdatedOn") = value
            End Set
        End Property

        ''' <summary>
        ''' Does nothing when the row has no changes.
        ''' </summary>
        Public Sub Save()
            If HasChanges() Then
                Dim da As System.Data.Common.DbDataAdapter = Nothing
                Dim tr As System.Data.IDbTransaction = CnBeginTransaction()
                Dim cn As System.Data.IDbConnection = GetConnection()
                Try

                ' The adapter selects the same single row by setting name, so its commands match
                ' the cached table.
                GenericADO.CreateDataAdapter(da, cn, tr, "select TOP 1 * from Settings where Setting = " & GenericADO.SQLStr(_settingName), GenericADO.DaCommands.dacAll, False)

                'Important to note, the udpated by name is an issue, which could be either stored in the configmgr or seperately input'
                clsNNMAudit.AuditNNMDataTable(GetConnection, UpdatedBy, 0, _dtSelectedFields)

                GenericADO.SetDataAdapterTransaction(da, tr)
                da.Update(_dtSelectedFields)
                tr.Commit()
                Catch
                    tr.Rollback()
                    Throw
                Finally
                    If da IsNot Nothing Then da.Dispose()
                    tr.Dispose()
                End Try
            End If
        End Sub

        ' Confirms that the current set of fields is validated 
        Public Function Validate(ByRef Err As String) As Boolean
            For Each Item As FieldDef In FieldDefinitions.Items
                If Item.IsDisallowed AndAlso SelectedFieldsAsArray.Contains(Item.FieldName) Then
                    Err = "'" & Item.Description & "' is a disallowed field and must be removed from the included field list before you can commit your changes."

                    If Item.ComplexIsDisallowed IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(Item.ComplexIsDisallowed.GetDisallowedReason) Then
                        Err &= "" & vbNewLine & vbNewLine &
                               "Disallowed Reason:" & vbNewLine &
                               Item.ComplexIsDisallowed.GetDisallowedReason
                    End If

                    Return False
                ElseIf Item.IsRequired And Not SelectedFieldsAsArray.Contains(Item.FieldName) Then
                    Err = Item.Description & " is a required field, so it must be added to the included field list."
                    Return False
                End If
            Next
            Return True
        End Function

        Public Sub Clear()
            _dtSelectedFields = Nothing
        End Sub

        Public Function HasChanges() As Boolean
            ' A row still being edited holds its value in the Proposed version. EndEdit moves it
            ' to Current so RowHasChanges can see it.
            If SelectedFieldsDataRow().HasVersion(DataRowVersion.Proposed) Then SelectedFieldsDataRow.EndEdit()
            Return GenericADO.RowHasChanges(SelectedFieldsDataRow, Nothing)
        End Function
    End Class

End Class

''' <summary>
''' Same members as QuickAdmitConfig, but stored under its own setting with its own cached instance.
''' </summary>
Public Class QuickAdmitConfigDraft
    Protected Shared Property Instance As QuickAdmitConfigInstanceDraft

    Sub New()

    End Sub

    Shared Sub New()
        Instance = New QuickAdmitConfigInstanceDraft("QuickAdmitFieldsDraft")
    End Sub

    Protected Class QuickAdmitConfigInstanceDraft
        Inherits Garvefen.NNM.QuickAdmit.QuickAdmitConfig.QuickAdmitConfigInstance

        Public Sub New(SettingName As String)
            ' Keeps the given name, so the draft row stays separate from the live one.
            _settingName = SettingName
        End Sub

        ''' <summary>
        ''' A new or empty draft starts as a copy of the live list. Reading
        ''' QuickAdmitConfig.SelectedFields can itself repair and save the live setting first.
        ''' </summary>
        Protected Overrides Sub CreateDefaults()
            ' Initialize the contents of the draft by first copying it into the draft
            If _dtSelectedFields.Rows.Count = 0 Then
                Dim drNew As DataRow = _dtSelectedFields.NewRow()

                drNew("Setting") = _settingName
                drNew("CurrentValue") = QuickAdmitConfig.SelectedFields
                drNew("Attributes") = 0  ' Clears the attributes field (setting is not encrypted)
                drNew("UpdatedBy") = "Garvefen"
                drNew("UpdatedOn") = SQLServerDateTime()

                _dtSelectedFields.Rows.Add(drNew)
            Else

                Dim drNew As DataRow = _dtSelectedFields.Rows(0)

                drNew("CurrentValue") = QuickAdmitConfig.SelectedFields
                drNew("Attributes") = 0 ' Clears the attributes field (setting is not encrypted)
                drNew("UpdatedBy") = "Garvefen"
                drNew("UpdatedOn") = SQLServerDateTime()
            End If

            Save()
        End Sub
    End Class

    Public Shared Property SelectedFields() As String
        Get
            Return Instance.SelectedFields
        End Get
        Set(value As String)
            Instance.SelectedFields = value
        End Set
    End Property

    Public Shared ReadOnly Property SelectedFieldsAsArray() As String()
        Get
            Return Instance.SelectedFieldsAsArray
        End Get
    End Property

    Public Shared ReadOnly Property HasField(FieldName As String) As Boolean
        Get
            Return Instance(FieldName)
        End Get
    End Property

    Public Shared Property UpdatedBy() As String
        Get
            Return Instance.UpdatedBy()
        End Get
        Set(value As String)
            Instance.UpdatedBy() = value
        End Set
    End Property

    Public Shared Property UpdatedOn() As Date
        Get
            Return Instance.UpdatedOn()
        End Get
        Set(value As Date)
            Instance.UpdatedOn = value
        End Set
    End Property

    Public Shared Sub Clear()
        Instance.Clear()
    End Sub

    Public Shared Function Validate(ByRef Err As String) As Boolean
        Return Instance.Validate(Err)
    End Function

    Public Shared Sub Save()
        Instance.Save()
    End Sub


    Public Shared Function HasChanges() As Boolean
        Return Instance.HasChanges()
    End Function
End Class


End Namespace
