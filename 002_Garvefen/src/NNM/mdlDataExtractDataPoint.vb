' Represents one row of DataExtractDataPoints as a setup entry built on mdlSetupBase, created
' through shared factories or its public constructor. Validation requires a name made of ASCII
' letters and digits that starts with a letter. For six listed code types, the name may not equal
' the code itself, ignoring case. For unsaved entries, the name must not already exist in the same
' extract. Commit assigns a new key one above the current maximum. Delete removes the point's rule
' parameter rows, then calls the base delete, inside a transaction it opens.
Namespace NNM
Public Class mdlDataExtractDataPoint
    Inherits mdlSetupBase

    Public Shared Function GetDataExtractDataPoint(ByVal DataExtractDataPointID As Integer) As mdlDataExtractDataPoint
        Dim DataSeed As ModelDataSeed
        DataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("DataExtractDataPoints", "DataExtractDataPointID = " & GenericADO.SQLStr(DataExtractDataPointID), Nothing)

        If IsNothing(DataSeed) Then
            GetDataExtractDataPoint = Nothing
        Else
            GetDataExtractDataPoint = New mdlDataExtractDataPoint(DataSeed)
        End If

    End Function

    Public Shared Function CreateDataExtractDataPoint() As mdlDataExtractDataPoint
        CreateDataExtractDataPoint = New mdlDataExtractDataPoint(ModelDataSeed.CreateEntrySeed("DataExtractDataPoints"))
    End Function

    Public Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()

    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean

        Dim I As Integer
        Dim Len_Renamed As Integer
        Dim Asc_Renamed As Integer
        Dim strDataPointCodeID As String

        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Validate_FieldIsRequired("AltAbbreviation", "Data Point Name") Then Return False

        ' The length is read once and the loop walks the name one character at a time, using
        ' 1-based positions as Mid expects.
        Len_Renamed = Len(GenericADO.DbStr(Me.Item("AltAbbreviation")))
        For I = 1 To Len_Renamed
            Asc_Renamed = Asc(Mid(GenericADO.DbStr(Me.Item("AltAbbreviation")), I, 1))
            ' The ranges are the ASCII codes for a-z, A-Z and 0-9, so "ab_c" fails at the
            ' underscore (code 95) with the second message.
            If (Asc_Renamed >= 97 And Asc_Renamed <= 122) Or (Asc_Renamed >= 65 And Asc_Renamed <= 90) Or (Asc_Renamed >= 48 And Asc_Renamed <= 57) Then
                ' Digits are accepted after the first position, so "a2" passes while "2a" is
                ' rejected with the first message.
                If I = 1 And (Asc_Renamed >= 48 And Asc_Renamed <= 57) Then
                    SetError("The first character in the data point name cannot be a number. ")
                    Err.FieldName = "AltAbbreviation"
                    Return False
                End If
            Else
                SetError("The first character in the data point name must be a letter.  All subsequent characters must be a letter or a number. ")
                Err.FieldName = "AltAbbreviation"
                Return False
            End If
        Next I

        ' The code is lowercased, so the reserved-name check below ignores case and applies only
        ' to the six codes listed.
        strDataPointCodeID = LCase(GenericADO.DbStr(Me.Item("DataPointCodeID")))
        If _
            strDataPointCodeID = "diag" Or _
            strDataPointCodeID = "med" Or _
            strDataPointCodeID = "proc" Or _
            strDataPointCodeID = "momrisk" Or _
            strDataPointCodeID = "mommed" Or _
            strDataPointCodeID = "diagonsetdol" _
            Then
            ' For example, a point with code "Diag" cannot be named "DIAG", since both sides are
            ' lowercased before comparing.
            If LCase(GenericADO.DbStr(Me.Item("DataPointCodeID"))) = LCase(GenericADO.DbStr(Me.Item("AltAbbreviation"))) Then
                SetError("Data point name cannot be the same as the default for this type of data point.")
                Err.FieldName = "AltAbbreviation"
                Return False
            End If
        End If

        ' AndAlso short-circuits, so saved entries never run this query; a blank trimmed result
        ' means no other point in the same extract has this name.
        If Me.IsNewAndUncommited AndAlso Trim(GenericADO.DbStr(ICLADO.ExecScalar("Select AltAbbreviation from DataExtractDataPoints where DataExtractID = " & GenericADO.SQLInt(Me.Item("DataExtractID")) & " and AltAbbreviation = " & GenericADO.SQLStr(Me.Item("AltAbbreviation"))))) <> "" Then
            SetError("Data point already exists in the extract.")
            Err.FieldName = "AltAbbreviation"
            Return False
        End If

        Return True

    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete Then Return False

        Return True
    End Function

    Public Overrides Function Commit() As Boolean

        ' Only unsaved entries get a key: the highest DataExtractDataPointID plus one, so 17
        ' becomes 18.
        If Me.IsNewAndUncommited Then
            Dim IntKey As Integer
            IntKey = GenericADO.DbInt(ICLADO.ExecScalar("Select max(DataExtractDataPointID) as MaxKey from DataExtractDataPoints"))
            Me.Item("DataExtractDataPointID") = IntKey + 1
        End If

        Commit = MyBase.Commit

    End Function

    Public Overrides Function Delete() As Boolean

        Dim cn As IDbTransaction

        ' A failed delete or an exception rolls back the transaction, and the exception is
        ' rethrown after the rollback.
        cn = ICLADO.CnBeginTransaction
        Try

            ' Rule parameter rows for this point are removed before the point itself, so none is
            ' left referring to a deleted point.
            If Not ICLADO.ExecNonQuery("Delete from DataExtractRuleParameters where DataExtractDataPointID = " & GenericADO.SQLInt(Me.Item("DataExtractDataPointID")), cn) Then
                cn.Rollback()
                Return False
            End If


            If Not MyBase.Delete Then
                cn.Rollback()
                Return False
            End If

            cn.Commit()
            Return True

        Catch ex As Exception
            cn.Rollback()
            Throw
        End Try


    End Function

End Class
End Namespace
