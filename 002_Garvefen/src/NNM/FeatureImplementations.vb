' Records which named features have been switched on and when, keeping one shared in-memory copy
' of the FeatureImplementations table that is loaded on first use. Lookups filter that cached
' table by FeatureName, and a missing row is reported as DateTime.MaxValue, which
' IsFeatureImplemented treats as not implemented. SetFeatureImplemented edits or appends the
' cached row and writes just that row back through the shared adapter. ClearCache drops the table
' so that the next read reloads it.
Namespace NNM
Public Class FeatureImplementations


    Private Shared _dtFeatureImplementations As DataTable = Nothing
    ''' <summary>
    ''' This is filled along with the table by the first read of dtFeatureImplementations.
    ''' SetFeatureImplemented uses it only after GetImplementationRecord has forced that load.
    ''' </summary>
    Private Shared _daFeatureImplementations As Common.DbDataAdapter = Nothing

    Public Shared Sub ClearCache()
        _dtFeatureImplementations = Nothing
    End Sub
    ' Enforce all reads from data table and write through
    Private Shared Property dtFeatureImplementations As DataTable
        Get
            If _dtFeatureImplementations Is Nothing Then
                ICLADO.CreateDaAndFillDs(_daFeatureImplementations, _
                     "SELECT * FROM FeatureImplementations", _
                     GenericADO.DaCommands.dacAll, True, _dtFeatureImplementations, ICLADO.CnGetTransaction, False)
            End If
            Return _dtFeatureImplementations
        End Get
        Set(value As DataTable)
            _dtFeatureImplementations = value
        End Set
    End Property

    Public Shared Function GetAllFeatureImplementations() As DataView

        Return New DataView(dtFeatureImplementations)
    End Function

    Public Shared Function GetImplementationRecord(featureName As String) As DataRowView

        Dim dvFeatureImplementation As New DataView(dtFeatureImplementations)
        ' If several rows share the same FeatureName, only the first row in the view is returned.
        dvFeatureImplementation.RowFilter = "FeatureName = " & GenericADO.SQLStr(featureName)
        If dvFeatureImplementation.Count > 0 Then
            Return dvFeatureImplementation(0)
        Else
            Return Nothing
        End If

    End Function

    Public Shared Function GetImplementationDate(featureName As String) As DateTime

        Dim recFeature As DataRowView = GetImplementationRecord(featureName)
        If recFeature Is Nothing Then Return DateTime.MaxValue
        Return DbDate(recFeature("FeatureImplmentationDateTime"))

    End Function

    Public Shared Function IsFeatureImplemented(featureName As String) As Boolean

        Return GetImplementationDate(featureName) <> DateTime.MaxValue

    End Function

#Region " Set Feature to Implemented"

    Public Shared Sub SetFeatureImplemented(featureName As String)

        Dim recFeature As DataRowView = GetImplementationRecord(featureName)
        Dim drFeature As DataRow
        If recFeature Is Nothing Then
            drFeature = dtFeatureImplementations.NewRow
        Else
            drFeature = recFeature.Row
        End If

        ' The time is read once so that the implementation time and UpdatedOn hold the identical
        ' value.
        Dim dtmToday As DateTime = ICLADO.SQLServerDateTime()
        drFeature("OrgID") = NNMConfigItem("SiteOrgID")
        drFeature("FeatureName") = featureName
        drFeature("FeatureImplmentationDateTime") = dtmToday
        If NNMGlobals.CurrentUser IsNot Nothing Then
            drFeature("UpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
        Else
            drFeature("UpdatedBy") = ""
        End If
        drFeature("UpdatedOn") = dtmToday

        ' A row from NewRow stays Detached until it is added. A row that is already in the table
        ' must not be added again, because Rows.Add throws for a row that already belongs to the
        ' table.
        If drFeature.RowState = DataRowState.Detached Then
            dtFeatureImplementations.Rows.Add(drFeature)
        End If
        ' Only this row is sent to the database, so any other pending changes in the cached table
        ' are not written by this call.
        _daFeatureImplementations.Update(New DataRow() {drFeature})

    End Sub


#End Region

End Class
End Namespace
