' Coordinates exclusive use of features through rows in the FeatureLocks table, in two styles.
' Feature-wide locks use a single pre-existing row per feature whose IsLocked flag is flipped
' through a data adapter. Claiming, releasing and overriding those locks require that row to exist
' and treat a DBConcurrencyException on save as a competing writer. Patient-scoped locks instead
' insert a row carrying the patient ID and delete it on release, and an SqlException from the
' insert is read as the lock already being held. Ownership is recorded as staff ID plus machine
' name, which is what the ownership checks and the bulk release match on.
Imports System.Data.Common
Imports Garvefen.NNM

Public Module FeatureLocks

    ''' <summary>
    ''' Returns True only when the feature's row is still flagged locked for the current staff
    ''' member on this machine. No matching row makes ExecScalar return Nothing and gives False. A
    ''' row whose flag was cleared by an override matches but yields False through DbBool.
    ''' </summary>
    Public Function EnsureIStillHaveLock(ByVal featureName As String) As Boolean

        Dim result As Object
        result = ExecScalar("SELECT IsLocked FROM FeatureLocks " & _
                "WHERE FeatureName = " & SQLStr(featureName) & _
                " AND LastLockedByUser = " & SQLStr(CurrentUser.MedicalStaffID) & _
                " AND Workstation = " & SQLStr(Environment.MachineName), Nothing, False)

        If result Is Nothing Then
            Return False
        End If

        Return DbBool(result)

    End Function

    ''' <summary>
    ''' Patient locks are removed by deleting their row, so a released lock shows up here as no row
    ''' and returns False.
    ''' </summary>
    Public Function EnsureIStillHaveLock(ByVal featureName As String, ByVal infant As NNMInfant) As Boolean

        Dim result As Object
        result = ExecScalar("SELECT IsLocked FROM FeatureLocks " & _
                "WHERE FeatureName = " & SQLStr(featureName) & _
                " AND LastLockedByUser = " & SQLStr(CurrentUser.MedicalStaffID) & _
                " AND Workstation = " & SQLStr(Environment.MachineName) & _
                " AND patientid = " & SQLInt(infant.PatientID), Nothing, False)

        If result Is Nothing Then
            Return False
        End If

        Return DbBool(result)

    End Function

    ''' <summary>
    ''' Works on the first row returned for the feature. If that row is already flagged, it reports
    ''' the holder and returns False without writing anything. Otherwise it claims the row and saves
    ''' it. errMessage is only assigned on failure.
    ''' </summary>
    Public Function SetLock(ByVal featureName As String, ByRef errMessage As String) As Boolean
        Dim dt As DataTable
        Dim da As DbDataAdapter
        dt = Nothing
        da = Nothing

        CreateDaAndFillDs(da, "SELECT * FROM FeatureLocks WHERE FeatureName = " & SQLStr(featureName), GenericADO.DaCommands.dacAll, True, dt, Nothing, False)

        If dt.Rows.Count = 0 Then
            Throw New Exception("Could not find lock information.  FeatureName: " & featureName & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        With dt.Rows(0)
            ' Nothing here expires an old lock, so a flag left set stays set until it is released
            ' or overridden.
            If DbBool(.Item("IsLocked")) Then
                errMessage = "This feature is locked because it is in use by user: " & DbStr(.Item("LastLockedByUser")) & _
                        " on workstation: " & DbStr(.Item("Workstation")) & "." & vbCrLf & _
                        "You will not be able to use this feature until that user has finished."
                Return False
            Else
                .Item("IsLocked") = True
                .Item("LastLockedByUser") = CurrentUser.MedicalStaffID
                ' The start time comes from the server clock, so times recorded by different
                ' workstations are comparable.
                .Item("LastLockStartTime") = SQLServerDateTime()
                .Item("Workstation") = Environment.MachineName
            End If
        End With

        Try
            ' ADO.NET raises DBConcurrencyException when the update affects no rows. That is
            ' treated as another workstation having changed the row between the read above and
            ' this save.
            da.Update(dt)
        Catch ex As DBConcurrencyException
            errMessage = "This feature is already locked by another user.  Please try again."
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Writes a new lock row stamped with server time and IsLocked = 1. featureDescription is
    ''' stored in the row and also reused in the error message.
    ''' </summary>
    Public Function SetLock(ByVal featureName As String, ByRef errMessage As String, ByVal Infant As NNMInfant, ByVal featureDescription As String) As Boolean

        Dim sql As New Text.StringBuilder
        sql.AppendLine(" INSERT INTO [FeatureLocks] ")
        sql.AppendLine(" ( ")
        sql.AppendLine("   [FeatureName], ")
        sql.AppendLine("   [LastLockedByUser], ")
        sql.AppendLine("   [LastLockStartTime], ")
        sql.AppendLine("   [WorkStation], ")
        sql.AppendLine("   [IsLocked], ")
        sql.AppendLine("   [FeatureDescription], ")
        sql.AppendLine("   [PatientID] ")
        sql.AppendLine(" ) ")
        sql.AppendLine(" VALUES ")
        sql.AppendLine(" ( ")
        sql.AppendLine("   " & SQLStr(featureName) & ", ")
        sql.AppendLine("   " & SQLStr(CurrentUser.MedicalStaffID) & ", ")
        sql.AppendLine("   dbo.ISOGetDate(), ")
        sql.AppendLine("   " & SQLStr(Environment.MachineName) & ", ")
        sql.AppendLine("   1, ")
        sql.AppendLine("   " & SQLStr(featureDescription) & ", ")
        sql.AppendLine("   " & SQLInt(Infant.PatientID))
        sql.AppendLine(" )  ")
        Try
            ExecNonQuery(sql.ToString, True, "")
        Catch Ex As Data.SqlClient.SqlException

            Dim dt As DataTable
            dt = Nothing
            CreateAndFillDt("SELECT LastLockedByUser, Workstation FROM FeatureLocks " & _
                    "WHERE FeatureName = " & SQLStr(featureName) & _
                    " AND patientid = " & SQLInt(Infant.PatientID), dt, Nothing)
            ' No row at this point means the holder released the lock between the failed insert
            ' and this lookup, so the caller just gets a generic retry message.
            If dt.Rows.Count = 0 Then
                errMessage = "This feature is already locked by another user.  Please try again."
                Return False
            Else
                Dim dr As DataRow = dt.Rows(0)
                errMessage = "The " & featureDescription & " for this patient is already being edited by " & DbStr(dr.Item("LastLockedByUser")) & _
                        " on workstation " & DbStr(dr.Item("Workstation")) & ".  " & _
                        "You will not be able to edit this patient until that user has finished."
                Return False
            End If
        End Try


        Return True
    End Function

    ''' <summary>
    ''' Clears the flag without comparing LastLockedByUser with the current user. The holder and
    ''' time columns are left in place.
    ''' </summary>
    Public Sub ReleaseMyLock(ByVal featureName As String)
        Dim dt As DataTable
        Dim da As DbDataAdapter
        dt = Nothing
        da = Nothing

        CreateDaAndFillDs(da, "SELECT * FROM FeatureLocks WHERE FeatureName = " & SQLStr(featureName), DaCommands.dacAll, True, dt, Nothing, False)

        If dt.Rows.Count = 0 Then
            Throw New Exception("Could not find lock information.  FeatureName: " & featureName & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        With dt.Rows(0)
            If DbBool(.Item("IsLocked")) Then
                .Item("IsLocked") = False
            End If
        End With

        da.Update(dt)

    End Sub

    ''' <summary>
    ''' Deletes the patient's lock row whoever holds it. A missing row deletes nothing and raises no
    ''' error.
    ''' </summary>
    Public Sub ReleaseMyLock(ByVal featureName As String, ByVal Infant As NNMInfant)


        ExecNonQuery("DELETE FROM FeatureLocks " & _
                "WHERE FeatureName = " & SQLStr(featureName) & _
                " AND patientid = " & SQLInt(Infant.PatientID), "")
    End Sub

    ''' <summary>
    ''' Forcibly clears a feature-wide lock after the user confirms in a modal dialog. It returns
    ''' False with a reason when the lock is not set, the user declines, or another writer saved
    ''' first.
    ''' </summary>
    Public Function ReleaseLockOVERRIDE(ByVal featureName As String, ByRef errMessage As String) As Boolean
        Dim dt As DataTable
        Dim da As DbDataAdapter
        dt = Nothing
        da = Nothing

        CreateDaAndFillDs(da, "SELECT * FROM FeatureLocks WHERE FeatureName = " & SQLStr(featureName), DaCommands.dacAll, True, dt, Nothing, False)

        If dt.Rows.Count = 0 Then
            Throw New Exception("Could not find lock information.  FeatureName: " & featureName & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        With dt.Rows(0)
            If Not DbBool(.Item("IsLocked")) Then
                errMessage = DbStr(.Item("FeatureDescription")) & " is not currently locked"
                Return False
            End If
            If modMsgBox.MsgBox("You are about to release a lock with the following information: " & vbCrLf & _
                    "Locked By: " & DbStr(.Item("LastLockedByUser")) & vbCrLf & _
                    "Locked At: " & DbDateTime(.Item("LastLockStartTime")) & vbCrLf & _
                    "Workstation: " & DbStr(.Item("Workstation")) & vbCrLf & vbCrLf & _
                    "IMPORTANT: Only release this lock if you are SURE that the user is no longer using the feature.  Two users simultaneously using this feature is not supported." & vbCrLf & _
                    "Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then

                errMessage = "User Cancelled"
                Return False
            Else
                .Item("IsLocked") = False
            End If
        End With

        Try
            da.Update(dt)
        Catch ex As DBConcurrencyException
            errMessage = "Someone else already unlocked this item."
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Rows with PatientID 0 are the permanent feature-wide rows, so they are only unflagged. Rows
    ''' with any other PatientID are patient locks and are deleted. Both statements need the current
    ''' staff ID, hence the early exit when no user is set.
    ''' </summary>
    Public Sub RelaseAllLocksForCurUser()
        If CurrentUser Is Nothing Then Exit Sub

        ExecNonQuery("UPDATE FeatureLocks SET IsLocked = 0 " & _
                "where LastLockedByUser = " & SQLStr(CurrentUser.MedicalStaffID) & _
                " AND Workstation = " & SQLStr(Environment.MachineName) & _
                " AND PatientID = 0", "")
        ExecNonQuery("delete from FeatureLocks " & _
                "where LastLockedByUser = " & SQLStr(CurrentUser.MedicalStaffID) & _
                " AND Workstation = " & SQLStr(Environment.MachineName) & _
                " AND PatientID <> 0", "")

    End Sub

    ''' <summary>
    ''' Polls for up to two minutes of local time, sleeping 250 ms between tries, and returns False
    ''' if it never wins. A lock older than 20 seconds of database time counts as abandoned and is
    ''' taken over. For example, if the lock was set at 10:00:00, a caller at 10:00:15 keeps
    ''' sleeping and takes the lock at about 10:00:21. Commits under this lock should therefore
    ''' finish within 20 seconds.
    ''' </summary>
    Public Function AcquireDemographicsCommitLock() As Boolean

        Dim expireTime As Date
        expireTime = DateAdd("n", 2, Now())
        AcquireDemographicsCommitLock = False

        Dim count As Integer
        Dim sql As New System.Text.StringBuilder

        sql.AppendLine(" UPDATE FeatureLocks ")
        sql.AppendLine(" SET    LastLockStartTime = dbo.ISOGetDate(), ")
        sql.AppendLine("        IsLocked = 1, ")
        sql.AppendLine("        WorkStation = " + SQLStr(Environ("computerName")) + ", ")
        sql.AppendLine("        LastLockedByUser = " + SQLStr(CurrentUser.MedicalStaffID))
        sql.AppendLine(" WHERE  FeatureName = 'DemographicData' ")
        ' Testing the condition and claiming the row happen in one UPDATE, so the affected-row
        ' count returned in count tells whether this call won.
        sql.AppendLine("        AND (IsLocked = 0 or LastLockStartTime < DATEADD(ss,-20,dbo.ISOGetDate())) ")

        ' Attempt to acquire lock (don't wait too long if it's locked).
        Do While Now() < expireTime And AcquireDemographicsCommitLock = False
            ExecNonQuery(sql.ToString, Nothing, True, count)
            If count > 0 Then
                AcquireDemographicsCommitLock = True
            Else
                System.Threading.Thread.Sleep(250)
            End If
        Loop
    End Function

    ''' <summary>
    ''' Clears the flag only when the current staff member was the last to lock it. The workstation
    ''' is not compared.
    ''' </summary>
    Public Sub ReleaseDemographicsCommitLock()
        ExecNonQuery("UPDATE FeatureLocks " & _
             "SET IsLocked = 0 " & _
             "WHERE FeatureName = 'DemographicData' " & _
             "and LastLockedByUser = " + SQLStr(CurrentUser.MedicalStaffID), "")
    End Sub

    ''' <summary>
    ''' Builds one display line per lock row for the feature, sorted by infant name. Because of the
    ''' LEFT JOIN, rows with no matching infant (such as PatientID 0) are still returned. Their
    ''' EntryDesc is NULL under SQL Server's default rule that concatenating NULL yields NULL.
    ''' </summary>
    Public Function PatientFeatureLockDataTable(ByVal FeatureName As String) As DataTable
        Dim sql As New System.Text.StringBuilder()
        sql.AppendLine(" SELECT FeatureLocks.PatientID, ")
        sql.AppendLine("        Infants.LastName + ', ' + Infants.FirstName ")
        sql.AppendLine("        + ' (MRN: ' + Infants.MedicalRecordNumber ")
        sql.AppendLine("        + ') - LOCKED BY ' + FeatureLocks.LastLockedByUser ")
        sql.AppendLine("        + ' (' + FeatureLocks.Workstation + ')' ")
        sql.AppendLine(" AS EntryDesc ")
        sql.AppendLine(" FROM   FeatureLocks ")
        sql.AppendLine("        LEFT JOIN Infants ")
        sql.AppendLine("               ON infants.PatientID = FeatureLocks.PatientID ")
        sql.AppendLine(" WHERE  FeatureName = " & SQLStr(FeatureName))
        sql.AppendLine(" ORDER BY Infants.LastName, Infants.FirstName, Infants.MedicalRecordNumber, FeatureLocks.LastLockedByUser")

        Dim dt As DataTable
        dt = Nothing
        CreateAndFillDt(sql.ToString, dt, Nothing)
        Return dt
    End Function

    ''' <summary>
    ''' Removes one patient's lock for the feature without checking who holds it.
    ''' </summary>
    Public Sub DeletePatientFeatureLock(ByVal FeatureName As String, ByVal PatientID As Long)
        ExecNonQuery("delete from FeatureLocks where FeatureName = " + SQLStr(FeatureName) + " and patientid = " + SQLInt(PatientID), "")
    End Sub

End Module
