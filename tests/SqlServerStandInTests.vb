Imports System.Data.SqlClient

' Runs against the SQL Server stand-in that build.sh starts (SQLSTANDIN_PORT, database SQLSTANDIN_DATABASE
' created from 002_Garvefen/src/Database/Schema.sql). GenericADO and ICLADO are not in the build yet, so
' these go through System.Data.SqlClient, as GenericADO does.
Public Class SqlServerStandInTests

    Private Shared Function Open() As SqlConnection
        Dim cn As New SqlConnection(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x;Connect Timeout=10",
                                                  Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                  Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")))
        cn.Open()
        Return cn
    End Function

    <Fact>
    Public Sub InsertWithParametersComesBackThroughTopAndIsNull()
        Using cn = Open()
            Dim ins As New SqlCommand("INSERT INTO FeatureLocks (FeatureName, LastLockedByUser, LastLockStartTime, WorkStation, IsLocked, PatientID) VALUES (@f, @u, dbo.ISOGetDate(), @w, @l, @p)", cn)
            ins.Parameters.AddWithValue("@f", "StandInTest")
            ins.Parameters.AddWithValue("@u", "admin")
            ins.Parameters.AddWithValue("@w", DBNull.Value)
            ins.Parameters.AddWithValue("@l", True)
            ins.Parameters.AddWithValue("@p", 42)
            Assert.Equal(1, ins.ExecuteNonQuery())
            Dim sel As New SqlCommand("SELECT TOP 1 ISNULL(WorkStation, 'none') + ' ' + LastLockedByUser, IsLocked, LastLockStartTime FROM [dbo].[FeatureLocks] WHERE FeatureName = N'StandInTest' AND PatientID = @p ORDER BY LastLockStartTime DESC", cn)
            sel.Parameters.AddWithValue("@p", 42)
            Using r = sel.ExecuteReader()
                Assert.True(r.Read())
                Assert.Equal("none admin", r.GetString(0))
                Assert.True(r.GetBoolean(1))
                Assert.Equal(Today, r.GetDateTime(2).Date)
                Assert.False(r.Read())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub MissingTableRaisesInvalidObjectName()
        Using cn = Open()
            Dim ex = Assert.Throws(Of SqlException)(Sub() Call New SqlCommand("SELECT * FROM NoSuchTable", cn).ExecuteScalar())
            Assert.Equal(208, ex.Number)
        End Using
    End Sub

End Class
