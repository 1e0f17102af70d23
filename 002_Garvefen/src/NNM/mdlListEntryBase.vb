' Validates and defaults rows of a list table, taking its connection, adapter and field rules from
' the owning list object passed to the constructor. New rows get OrgID and Active defaults when
' they are built. Before a commit, each changed field goes through required, unique, range and
' length checks, plus in-use checks for saved rows, and then the list's extra delegates run.
' Before a delete, the entry is searched for in other tables and in the configuration, and it is
' refused if found or if it is flagged as system-required. Every check reports through SetError
' and returns False, and the first failure stops the rest.
Imports Garvefen.Audit.NNM
Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlClient


Namespace NNM

  Public Class mdlListEntryBase
    Inherits mdlBase

#Region "Class Global Variables and Properties"

    ''' <summary>
    ''' Owning list; it supplies the field definitions, in-use search lists, ID column name and
    ''' extra validators that the checks here rely on.
    ''' </summary>
    Protected _list As clsListBase
    Public ReadOnly Property List As clsListBase
      Get
        Return _list
      End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal List As clsListBase,
                   ByVal DrEntry As DataRow)
      ' The base is built from the list's own connection, application, user and adapter, so the
      ' entry works through the same objects as its list.
      MyBase.New(List.Connection, List.Application, List.UserID, List.DataAdapter, DrEntry)
      Me._list = List
      ' Defaults go only to rows not yet committed, so loading a saved row leaves its values
      ' untouched.
      If Me.IsNewAndUncommited Then
        Call Me.SetDefaultValues()
      End If
    End Sub

#End Region

    Protected Overrides Sub SetDefaultValues()
      MyBase.SetDefaultValues()
      ' Each default is guarded by FieldExists, so tables without an OrgID or Active column are
      ' left alone.
      If Me.FieldExists("OrgID") Then
        Me("OrgID") = NNM.NNMGlobals.CurrentUser.OrgID
      End If
      If Me.FieldExists("Active") Then
        Me.FieldBool("Active") = True
      End If
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
      Try
        If MyBase.ValidateEntryForCommit() Then
          ' With no pending changes all field checks are skipped, and the entry passes as long as
          ' the base check passed.
          If Me.HasChanges Then
            For Each fieldDef In _list.FieldDefinitions.Values
              ' A field is checked only if the row has no original version (a new row) or its
              ' current value differs from the original; e.g. a saved row whose Name went from 'A'
              ' to 'B' has Name checked while its untouched fields are skipped.
              If Not Me.DrEntry.HasVersion(DataRowVersion.Original) OrElse Not (Me.DrEntry(fieldDef.DataColumn, DataRowVersion.Current).Equals(Me.DrEntry(fieldDef.DataColumn, DataRowVersion.Original))) Then
                'check to see that if field is required, has it been set.
                If Not Me.Validate_FieldIsRequired(fieldDef) Then Return False

                'check to see if entry must be unique.
                If Not Me.Validate_FieldIsUnique(fieldDef) Then Return False

                'check for min and max values
                If Not Me.Validate_FieldBetweenMinAndMax(fieldDef) Then Return False

                'check for min and max string length.
                If Not Me.Validate_FieldLength(fieldDef) Then Return False

                ' In-use checks apply only to rows already saved, so new rows skip them.
                If Not Me.IsNewAndUncommited Then
                  'Perform these validations for existing records.

                  'check if the item is being deactivated and if it is being used in its configuration.
                  If Not Me.Validate_UsedInConfiguration(fieldDef) Then Return False

                  'check to see if the ID field is being changed and if it is in use.
                  If Not Me.Validate_IDChange(fieldDef) Then Return False
                End If

              End If
            Next

            'check for inactive conditions.
            If Not Me.Validate_InactiveNotAllowed() Then Return False

            'perform any additional custom validations.
            If _list.AdditionalCommitValidation IsNot Nothing Then
              ' Each extra delegate receives this entry; the first one to return False stops the
              ' commit.
              For Each odm In _list.AdditionalCommitValidation
                If Not odm(Me) Then Return False
              Next
            End If

          End If
          Return True
        Else
          Return False
        End If
      Catch ex As System.Exception
        ' After an exception the function ends without a Return, so Visual Basic yields False and
        ' the commit is refused.
        Call GenericErrorPrompt(ex)
      End Try
    End Function

    Protected Function Validate_UsedInConfiguration(ByVal FieldDef As clsListFieldDefinition) As Boolean
      ' Runs only while Active is being set to False; the entry's ID, as text, is compared with
      ' the value of each listed configuration item.
      If FieldDef.FieldName = "Active" AndAlso Not Me.FieldBool("Active") Then
        'Check if entry is being used in the configuration file.
        For Each item As ConfigInUseDef In List.ConfigInUseDefs
          If NNMConfig.NNMConfigItem(item.ConfigName) = Me.ListID.ToString Then
            Call SetError("Entry In Use For Configuration", "The entry you are attempting to deactivate is being used in the configuration item " & item.ConfigDesc & "." & vbCrLf & vbCrLf & "This Result cannot be deactivated.")
            Return False
          End If
        Next
      End If
      Return True
    End Function

    Protected Function Validate_IDChange(ByVal FieldDef As clsListFieldDefinition) As Boolean
      ' Applies only when the changed field is the list's ID column; the queries use ListIDSQL,
      ' which reads the value now in the row.
      If FieldDef.FieldName = Me.ListIDColumnName Then
        'Check if entry is in use anywhere else in the datbabase.
        For Each item As ListInUseSearchDef In List.InUseSearchDefs
          If Me.ExecEntryInUseQuery(item.Table, item.Field) Then
            Call SetError("Entry In Use", "You can not change the field " & FieldDef.Caption & " because it is being used in one or more " & item.Location & ".")
            Return False
          End If
        Next

        'Check if entry is being used in the configuration file.
        For Each item As ConfigInUseDef In List.ConfigInUseDefs
          If NNMConfig.NNMConfigItem(item.ConfigName) = Me.ListID.ToString Then
            Call SetError("Entry In Use For Configuration", "You can not change the field " & FieldDef.Caption & " because it is being used in then configuration item " & item.ConfigDesc & ".")
            Return False
          End If
        Next
      End If
      Return True
    End Function


    Protected Overloads Function Validate_FieldIsRequired(ByVal FieldDef As clsListFieldDefinition) As Boolean
      If FieldDef.IsRequired Then
        Return Me.Validate_FieldIsRequired(FieldDef.FieldName, FieldDef.Caption)
      Else
        Return True
      End If
    End Function

    Protected Overloads Function Validate_FieldIsUnique(ByVal FieldDef As clsListFieldDefinition) As Boolean
      ' Skipped when the definition has no DataColumn; otherwise uniqueness is checked in the
      ' table named by List.ListName.
      If FieldDef.IsUnique AndAlso Not FieldDef.DataColumn Is Nothing Then
        Return Me.Validate_FieldIsUnique(List.ListName, FieldDef.FieldName, FieldDef.Caption)
      Else
        Return True
      End If
    End Function

    Protected Function Validate_FieldBetweenMinAndMax(ByVal FieldDef As clsListFieldDefinition) As Boolean
      Dim fieldVal As Object = Me(FieldDef.FieldName)

      ' A limit of Nothing or DBNull, or a DBNull field value, disables that bound; e.g. MinValue
      ' 1 and value 0 compare below zero and raise the error.
      If Not (FieldDef.MinValue Is Nothing) And Not IsDBNull(FieldDef.MinValue) And Not IsDBNull(fieldVal) Then
        If CompareSystemTypeObjects(fieldVal, FieldDef.MinValue) < 0 Then
          Call SetError("Below Minimum Value", FieldDef.Caption & " cannot be less than " & FieldDef.MinValue.ToString, FieldDef.FieldName)
          Return False
        End If
      End If

      If Not (FieldDef.MaxValue Is Nothing) And Not IsDBNull(FieldDef.MaxValue) And Not IsDBNull(fieldVal) Then
        If CompareSystemTypeObjects(fieldVal, FieldDef.MaxValue) > 0 Then
          Call SetError("Above Maximum Value", FieldDef.Caption & " cannot be greater than " & FieldDef.MaxValue.ToString, FieldDef.FieldName)
          Return False
        End If
      End If

      Return True
    End Function

    Protected Function Validate_FieldLength(ByVal FieldDef As clsListFieldDefinition) As Boolean
      If FieldDef.FieldType Is GetType(String) Then
        ' A MinCharLen of zero or more is enforced, while MaxCharLen counts only above zero, so 0
        ' means no upper limit; e.g. MaxCharLen 10 rejects an 11-character value.
        If FieldDef.MinCharLen >= 0 Then
          If Me.FieldStr(FieldDef.FieldName).Length < FieldDef.MinCharLen Then
            Call SetError("Below Minimum Length", FieldDef.Caption & "'s length cannot be shorter than " & FieldDef.MinCharLen.ToString, FieldDef.FieldName)
            Return False
          End If
        End If
        If FieldDef.MaxCharLen > 0 Then
          If Me.FieldStr(FieldDef.FieldName).Length > FieldDef.MaxCharLen Then
            Call SetError("Above Maximum Length", FieldDef.Caption & "'s length cannot be longer than " & FieldDef.MaxCharLen.ToString, FieldDef.FieldName)
            Return False
          End If
        End If
      End If
      Return True
    End Function


    Public Overrides Function ValidateEntryForDelete() As Boolean
      Try
        ' The in-use search runs before the DeleteNotAllowed flag is read, so an entry that is
        ' both in use and flagged reports the in-use message.
        If MyBase.ValidateEntryForDelete() Then
          'Check if entry is in use anywhere else in the datbabase.
          If Not Me.Validate_CheckEntryInUse() Then Return False

          'Check if the delete not allowed flag is set
          If Me.FieldExists("DeleteNotAllowed") AndAlso Me.FieldBool("DeleteNotAllowed") Then
            Call SetError("Delete Not Allowed", "This item cannot be deleted because it is required by the system.", "", False)
            Return False
          End If
          Return True

        Else
          Return False
        End If
      Catch ex As System.Exception
        Call GenericErrorPrompt(ex)
      End Try
    End Function

    Protected Overridable Function Validate_CheckEntryInUse() As Boolean
      Try
        'Check if entry is in use anywhere else in the datbabase.
        For Each item As ListInUseSearchDef In List.InUseSearchDefs
          ' A hit in any listed table/column pair blocks deletion, and the message offers
          ' deactivation instead.
          If Me.ExecEntryInUseQuery(item.Table, item.Field) Then
            Call SetError("Entry In Use", "The entry you are attempting to delete is being used in one or more " & item.Location & "." & vbCrLf & vbCrLf & "This Result cannot be deleted.  However, it can be deactivated which will keep it in the database but will not allow it to be used in the future.")
            Return False
          End If
        Next

        'Check if entry is being used in the configuration file.
        For Each item As ConfigInUseDef In List.ConfigInUseDefs
          If NNMConfig.NNMConfigItem(item.ConfigName) = Me.ListID.ToString Then
            Call SetError("Entry In Use For Configuration", "The entry you are attempting to delete is being used in the configuration item " & item.ConfigDesc & "." & vbCrLf & vbCrLf & "This Result cannot be deleted.")
            Return False
          End If
        Next

        Return True
      Catch ex As System.Exception
        Call GenericErrorPrompt(ex)
      End Try
    End Function

    Protected Function ExecEntryInUseQuery(ByVal TableName As String, ByVal ColumnName As String) As Boolean
      Try
        If GenericADO.EnsureCnOpen(Me.Connection) Then
          ' Yields the literal 1 when at least one row has the column equal to the entry's ID;
          ' with no such row the scalar is Nothing.
          Dim retVal As Object = GenericADO.ExecScalar(Me.Connection, "SELECT TOP 1 1 FROM " & TableName & " WHERE " & ColumnName & " = " & ListIDSQL)
          If retVal Is Nothing Then
            Return False
          Else
            Return True
          End If
        Else
          Throw New System.Exception("The database connection is not available. This could be because of either a network related issue or that the database is offline.")
        End If
      Catch ex As System.Exception
        ' On any error, including a connection that cannot be opened, the entry counts as in use,
        ' so callers refuse the change or delete.
        Call GenericErrorPrompt(ex)
        Return True
      End Try
    End Function

    Protected Overridable Function Validate_InactiveNotAllowed() As Boolean
      ' Fires only when Active was True as loaded and is now False on a row flagged
      ' InactiveNotAllowed; rows that were already inactive can still be saved.
      If Me.FieldExists("InactiveNotAllowed") AndAlso Me.FieldBool("InactiveNotAllowed") AndAlso Me.FieldExists("Active") AndAlso Not Me.FieldBool("Active") AndAlso Me.OriginalFieldValueBool("Active") Then
        Call SetError("Inactive Not Allowed", "This item cannot be set inactive because it is required by the system.")
        Return False
      End If
      Return True
    End Function

    ''' <summary>
    ''' Empty override: inserting a list entry writes no audit record through this hook.
    ''' </summary>
    Protected Overrides Sub AuditEntryInsert()
    End Sub

#Region "List ID Column"

    Protected ReadOnly Property ListIDColumnName As String
      Get
        Return List.ListIDColName
      End Get
    End Property

    Public Overridable Property ListID As Object
      Get
        Return Me.Item(ListIDColumnName)
      End Get
      Set(ByVal value As Object)
        Me.Item(ListIDColumnName) = value
      End Set
    End Property

    Protected Overridable ReadOnly Property ListIDSQL As String
      Get
        ' String IDs are formatted by SQLStr and every other type by SQLInt before being placed in
        ' the in-use queries.
        If Me.ListID.GetType Is GetType(String) Then
          Return GenericADO.SQLStr(Me.ListID)
        Else
          Return GenericADO.SQLInt(Me.ListID)
        End If
      End Get
    End Property

#End Region

    ''' <summary>Empties a field of a new entry, after a failed check on it.</summary>
    Public Sub ClearField(ByVal FieldName As String)
      Me(FieldName) = DBNull.Value
    End Sub

    ''' <summary>Puts a field of a saved entry back to its value as loaded, after a failed check on it.</summary>
    Public Sub ResetToOriginal(ByVal FieldName As String)
      Me(FieldName) = OriginalFieldValue(FieldName)
    End Sub

  End Class

End Namespace
