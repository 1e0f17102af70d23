Imports System.Data.SqlClient
Imports Garvefen

' Runs through the library's own GenericADO calls against the SQL Server stand-in that build.sh starts
' (SQLSTANDIN_PORT, database SQLSTANDIN_DATABASE created from 002_Garvefen/src/Database/Schema.sql).
Public Class SqlServerStandInTests

    Private Shared Function Open() As IDbConnection
        Dim cn As IDbConnection = Nothing, err As String = ""
        Dim cs = GenericADO.BuildConnectionStringSQL("127.0.0.1," & Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                     Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE"), "sa", "x")
        Assert.True(GenericADO.CnCreateAndOpen(cn, cs, True, err), err)
        Return cn
    End Function

    <Fact>
    Public Sub InsertWithParametersComesBackThroughTopAndIsNull()
        Dim cn = Open()
        ' The adapter's command builder inserts the new row with parameters (an sp_executesql call).
        Dim da As Common.DbDataAdapter = Nothing, dt As DataTable = Nothing
        Assert.True(GenericADO.CreateDaAndFillDs(da, cn, "SELECT * FROM FeatureLocks WHERE 1 = 0", GenericADO.DaCommands.dacAll, True, dt))
        Dim row = dt.NewRow()
        row("FeatureName") = "StandInTest" : row("LastLockedByUser") = "admin" : row("LastLockStartTime") = Now
        row("IsLocked") = True : row("PatientID") = 42
        dt.Rows.Add(row)
        Assert.Equal(1, da.Update(dt))
        Dim result As DataTable = Nothing
        Assert.True(GenericADO.CreateAndFillDt(cn, "SELECT TOP 1 ISNULL(WorkStation, 'none') + ' ' + LastLockedByUser AS Who, IsLocked FROM [dbo].[FeatureLocks] WHERE FeatureName = N'StandInTest' AND PatientID = 42", result))
        Assert.Equal(1, result.Rows.Count)
        Assert.Equal("none admin", result.Rows(0)("Who"))
        Assert.True(CBool(result.Rows(0)("IsLocked")))
    End Sub

    ' New Note's weight look-up (frmNewNote, clsCreateNoteHelper) writes < = and > = with a space, which SQL Server takes.
    <Fact>
    Public Sub SpacedComparisonOperatorsAreTaken()
        Dim cn = Open()
        Assert.Equal(1, CInt(GenericADO.ExecScalar(cn, "SELECT CASE WHEN 2 < = 2 AND 2 > =  2 THEN 1 ELSE 0 END", Nothing, True)))
    End Sub

    ' VON's eligible list, emptied by the last extraction, is filled again into its table whose first-admission column is a DateTime.
    <Fact>
    Public Sub EmptyResultTypesADateExpressionAsDateTime()
        Dim result As DataTable = Nothing
        Assert.True(GenericADO.CreateAndFillDt(Open(), "SELECT FirstInfantAdmitDateTime FROM ListFirstInfantHospitalStay WHERE 1 = 0", result))
        Assert.Equal(GetType(Date), result.Columns(0).DataType)
    End Sub

    ' The general tasks report's task list; Tasks.StartTime is text, though a datetime in other tables.
    <Fact>
    Public Sub AColumnIsTypedByItsOwnTable()
        Dim cn = Open()
        GenericADO.ExecNonQuery(cn, "INSERT INTO Tasks (TaskID, OrgID, PatientID, TaskDescription, StartDate, StartTime) VALUES (3301, 'GARV', 3301, 'Hearing screen', '2026-12-14', '10:30')", "")
        Assert.Equal("Hearing screen (12/14/2026 10:30)", GenericADO.ExecScalar(cn, "SELECT TaskDescription + ' (' + convert(varchar, (StartDate), 101) + ' ' + StartTime + ')' AS DescriptionDateTime FROM Tasks WHERE PatientID = 3301", Nothing, True))
    End Sub

    <Fact>
    Public Sub MissingTableRaisesInvalidObjectName()
        Dim cn = Open()
        Dim ex = Assert.Throws(Of SqlException)(Sub() GenericADO.ExecScalar(cn, "SELECT * FROM NoSuchTable", Nothing, True))
        Assert.Equal(208, ex.Number)
    End Sub

End Class
