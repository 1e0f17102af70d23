' Wraps one staff member's database row, joining MedicalStaff with its SecurityInfo and StaffTypes
' columns, and exposes those columns as typed read-only properties. The row comes from GetSQL
' through Fill when an ID is given, from LoadGarvefen (a stored row or a default one), or from
' LoadSupportSystem (an in-memory row with only an ID column). Role permissions are cached in a
' lazily loaded UserRoleDetails table for the current UserRoleID, which depends on
' BreakGlassEnabled, so changing that flag or calling Reload refreshes the cache. A property that
' reads a column the row lacks fails on the DataRow lookup.
Imports System.Text
Imports C1.Win.C1Input
Imports System.Web.Mail
Imports System.Data.SqlClient
Imports C1.Win.C1Command

Imports Microsoft.VisualBasic.CallType

Namespace NNM
Public Class NNMUser
    ''' <summary>
    ''' The single backing row for every column-based property; Fill replaces it, so Reload swaps
    ''' all values at once.
    ''' </summary>
    Private _drMedicalStaff As DataRow
    ''' <summary>
    ''' Used both as the ID to look up and as the MedicalStaffID of the default row LoadGarvefen
    ''' builds when none is stored.
    ''' </summary>
    Public Const GARVEFEN_MEDICALSTAFFID As String = "Garvefen"
    ''' <summary>
    ''' Compared against UserRoleID rather than NormalUserRoleID, so a break-glass role equal to
    ''' this value also counts as administrative.
    ''' </summary>
    Public Const ADMINISTRATIVE_ROLE_ID As Integer = 1


    ''' <summary>
    ''' This uses the stored "Garvefen" row when one exists. Otherwise it builds a row with fixed
    ''' defaults. Adding that row to the local table does not write it to the database, and every
    ''' column not set below stays DBNull.
    ''' </summary>
    Public Shared Function LoadGarvefen() As NNMUser

        ' dtToUse starts as Nothing and is expected to come back filled with the query's columns,
        ' which lets NewRow below build a row with the full schema.
        Dim dtToUse As DataTable = Nothing
        ICLADO.CreateAndFillDt(GetSQL(GARVEFEN_MEDICALSTAFFID), dtToUse, Nothing)

        Dim drMedicalStaff As DataRow
        ' No stored row for the ID, so a default row is built in the same table.
        If dtToUse.Rows.Count = 0 Then

            drMedicalStaff = dtToUse.NewRow
            drMedicalStaff("MedicalStaffID") = GARVEFEN_MEDICALSTAFFID
            drMedicalStaff("StaffCategory") = "D"
            drMedicalStaff("DedicatedToHospital") = 0
            drMedicalStaff("HospitalIsPrimary") = 0
            drMedicalStaff("Employee") = 0
            drMedicalStaff("Active") = 0
            drMedicalStaff("StandAloneBillingAllowed") = 0

            dtToUse.Rows.Add(drMedicalStaff)
        Else
            drMedicalStaff = dtToUse.Rows(0)
        End If

        Return New NNMUser(drMedicalStaff)

    End Function

    ''' <summary>
    ''' Builds a table with just a MedicalStaffID column and touches no database, so MedicalStaffID
    ''' returns "Support" while other column properties would fail on the missing column.
    ''' </summary>
    Public Shared Function LoadSupportSystem() As NNMUser

        Dim dtMedicalStaff As New DataTable
        dtMedicalStaff.Columns.Add("MedicalStaffID", GetType(System.String))

        Dim drMedicalStaff As DataRow
        ' Rows.Add with a value array creates the row, fills the first column with "Support" and
        ' attaches it in one call.
        drMedicalStaff = dtMedicalStaff.Rows.Add("Support")

        Return New NNMUser(drMedicalStaff)

    End Function

    ''' <summary>
    ''' Only wraps an already-built row with no query, which is why the two shared loaders use it
    ''' instead of the public constructor.
    ''' </summary>
    Private Sub New(ByVal Dr As DataRow)
        'Create Garvefen and SupportSystem
        _drMedicalStaff = Dr
    End Sub


    ''' <summary>
    ''' Loads the row from the database at construction, so a new instance either holds a real row
    ''' or the constructor throws.
    ''' </summary>
    Public Sub New(ByVal MedicalStaffID As String)
        Fill(MedicalStaffID)
    End Sub

    Private Sub Fill(MedicalStaffID As String)

        ' Both Nothing and "" are rejected before any connection or query work is done.
        If String.IsNullOrEmpty(MedicalStaffID) = True Then
            Throw New ArgumentNullException("MedicalStaffID", "MedicalStaffID cannot be empty.")
        End If

        ' The connection must be open before the query runs; otherwise the failure is reported as
        ' ExceptionDBUnavailable carrying the connection.
        If ICLADO.EnsureCnOpen() Then
            Dim dtMedicalStaff As DataTable = Nothing

            If ICLADO.CreateAndFillDt(GetSQL(MedicalStaffID), dtMedicalStaff, Nothing) = False Then
                Throw New Exception("Unable to fill NNMUser with MedicalStaffID of " & MedicalStaffID)
            End If

            ' An unknown ID raises the same exception type and parameter name as an empty one;
            ' only the message tells them apart.
            If dtMedicalStaff.Rows.Count = 0 Then
                Throw New ArgumentNullException("MedicalStaffID", "MedicalStaffID is not a valid entry in the MedicalStaff table.")
            End If
            ' Only the first row is kept; the left joins could yield more than one row if several
            ' SecurityInfo rows share the MedStaffID.
            _drMedicalStaff = dtMedicalStaff.Rows(0)
        Else
            Throw New modError.ExceptionDBUnavailable(ICLADO.GetConnection)
        End If

    End Sub

    ''' <summary>
    ''' Re-reads the row using the ID of the current row, then rebuilds the role cache, because
    ''' NormalRoleID may have changed and the cache must be built from the new row.
    ''' </summary>
    Public Sub Reload()
        Fill(MedicalStaffID)
        ReloadUserRoleDetails()


    End Sub


    ''' <summary>
    ''' Builds one SELECT for a single staff ID; optional SecurityInfo columns are added only when
    ''' FieldExists finds them, so the query runs on schemas without them. The last selected item
    ''' carries no trailing comma, which is why every conditional item sits before it.
    ''' </summary>
    Private Shared Function GetSQL(medStaffID As String) As String
        Dim sql As New StringBuilder
        sql.AppendLine(" SELECT [MedicalStaff].[MedicalStaffID], ")
        sql.AppendLine("        [MedicalStaff].[StaffCategory], ")
        sql.AppendLine("        [MedicalStaff].[MedicalGroupID], ")
        sql.AppendLine("        [MedicalStaff].[LastName], ")
        sql.AppendLine("        [MedicalStaff].[FirstName], ")
        sql.AppendLine("        [MedicalStaff].[MiddleName], ")
        sql.AppendLine("        [MedicalStaff].[LicenseNumber], ")
        sql.AppendLine("        [MedicalStaff].[StateIDforLicense], ")

        sql.AppendLine("        [MedicalStaff].[WorkPhone], ")
        sql.AppendLine("        [MedicalStaff].[HomePhone], ")
        sql.AppendLine("        [MedicalStaff].[CellPhone], ")
        sql.AppendLine("        [MedicalStaff].[Pager], ")
        sql.AppendLine("        [MedicalStaff].[VoiceMail], ")

        sql.AppendLine("        [MedicalStaff].[AddressLine1], ")
        sql.AppendLine("        [MedicalStaff].[AddressLine2], ")
        sql.AppendLine("        [MedicalStaff].[City], ")
        sql.AppendLine("        [MedicalStaff].[StateID], ")
        sql.AppendLine("        [MedicalStaff].[Zip5], ")
        sql.AppendLine("        [MedicalStaff].[Zip4], ")

        sql.AppendLine("        [MedicalStaff].[EmailAddress], ")
        sql.AppendLine("        [MedicalStaff].[BarCode], ")
        sql.AppendLine("        [MedicalStaff].[PreferredContactMethod], ")

        sql.AppendLine("        [MedicalStaff].[DedicatedToHospital], ")
        sql.AppendLine("        [MedicalStaff].[HospitalIsPrimary], ")
        sql.AppendLine("        [MedicalStaff].[DistanceFromWork], ")

        sql.AppendLine("        [MedicalStaff].[Employee], ")
        sql.AppendLine("        [MedicalStaff].[EmployeeID], ")
        sql.AppendLine("        [MedicalStaff].[EmployeeClassID], ")
        sql.AppendLine("        [MedicalStaff].[EmployeeTypeID], ")
        sql.AppendLine("        [MedicalStaff].[Active], ")


        sql.AppendLine("        [MedicalStaff].[Fax], ")
        sql.AppendLine("        [MedicalStaff].[PreferredWrittenContactMethod], ")

        sql.AppendLine("        [MedicalStaff].[StandAloneBillingAllowed], ")
        sql.AppendLine("        [MedicalStaff].[DictationCode], ")
        sql.AppendLine("        [MedicalStaff].[NPI], ")


        ' When this column is absent the select list omits it, and PrimaryDepartmentID then fails
        ' on the missing column.
        If ICLTables.FieldExists("SecurityInfo", "PrimaryDepartmentID") Then
            sql.AppendLine("        [SecurityInfo].[PrimaryDepartmentID], ")
        End If

        sql.AppendLine("        [SecurityInfo].[UserPassword], ")
        sql.AppendLine("        [SecurityInfo].[StaffTypeID], ")
        sql.AppendLine("        [SecurityInfo].[ActiveFlag], ")
        sql.AppendLine("        [SecurityInfo].[FirstFailedLoginTime], ")
        sql.AppendLine("        [SecurityInfo].[NumberFailedLogins], ")
        sql.AppendLine("        [SecurityInfo].[LastSuccessfulLoginTime], ")
        sql.AppendLine("        [SecurityInfo].[LastPasswordSetTime], ")

        sql.AppendLine("        [SecurityInfo].[NormalRoleID], ")
        sql.AppendLine("        [SecurityInfo].[BreakGlassRoleID], ")
        sql.AppendLine("        [SecurityInfo].[LockoutTime], ")
        sql.AppendLine("        [SecurityInfo].[LockedOut], ")
        sql.AppendLine("        [SecurityInfo].[SigningPassword], ")
        ' Salt and PasswordHash are both gated on the Salt column alone, so the two appear or
        ' disappear together.
        If ICLTables.FieldExists("SecurityInfo", "Salt") Then
            sql.AppendLine("        [SecurityInfo].[Salt], ")
            sql.AppendLine("        [SecurityInfo].[PasswordHash], ")
        End If

        ' Aliased so the StaffCategoryDescription property can find it under that name.
        sql.AppendLine("        [StaffTypes].[Description]    AS StaffCategoryDescription, ")
        sql.AppendLine("        [StaffTypes].[CanSignNote], ")
        sql.AppendLine("        [StaffTypes].[CanBill] ")
        sql.AppendLine(" FROM   MedicalStaff ")
        ' Left joins keep staff without a SecurityInfo row; their security and StaffTypes columns
        ' then come back DBNull.
        sql.AppendLine("        LEFT JOIN SecurityInfo ")
        sql.AppendLine("               ON SecurityInfo.MedStaffID = MedicalStaff.MedicalStaffID ")
        ' StaffTypes is matched through SecurityInfo.StaffTypeID, not MedicalStaff.StaffCategory,
        ' so CanSignNote and CanBill follow the security record's staff type.
        sql.AppendLine("        LEFT JOIN StaffTypes ")
        sql.AppendLine("               ON SecurityInfo.StaffTypeID = StaffTypes.StaffTypeID ")
        ' The ID is placed into the SQL text through GenericADO.SQLStr instead of a command
        ' parameter.
        sql.AppendLine(" WHERE  MedicalStaff.MedicalStaffID = " & GenericADO.SQLStr(medStaffID))


        Return sql.ToString

    End Function


    Public ReadOnly Property MedicalStaffID() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("MedicalStaffID"))
        End Get
    End Property

    Public ReadOnly Property OrgID() As String
        Get
            ' Comes from configuration rather than the row, so every user instance returns the
            ' same value.
            Return NNMConfig.NNMConfigItem("SiteOrgID")
        End Get
    End Property

    ''' <summary>
    ''' Cache for CurrentOrgName; an empty string means "not loaded yet".
    ''' </summary>
    Dim m_CurrentOrgName As String

    Public ReadOnly Property CurrentOrgName() As String
        Get
            ' Queried on first use only; if the lookup yields an empty name the cache stays empty
            ' and the query runs again on the next read.
            If m_CurrentOrgName = "" Then m_CurrentOrgName = GenericADO.DbStr(ICLADO.ExecScalar("select Name from Hospitals where HospitalID = " & GenericADO.SQLStr(OrgID), ICLADO.CnGetTransaction(), False))
            Return m_CurrentOrgName
        End Get
    End Property

    ''' <summary>
    ''' Held only in memory with a default of 1; nothing in this class reads or saves it.
    ''' </summary>
    Private _ZoomFactor As Single = 1
    Public Property ZoomFactor() As Single
        Get
            Return _ZoomFactor
        End Get
        Set(value As Single)
            _ZoomFactor = value
        End Set
    End Property

    ''' <summary>
    ''' Set by callers, not taken from the row; it combines with the user ID in
    ''' IsUsingEmergencyCredentials.
    ''' </summary>
    Private _IsUsingEmergencyPassword As Boolean = False
    Public Property IsUsingEmergencyPassword() As Boolean
        Get
            Return _IsUsingEmergencyPassword
        End Get
        Set(value As Boolean)
            _IsUsingEmergencyPassword = value
        End Set
    End Property
    Public ReadOnly Property IsUsingEmergencyUserID() As Boolean
        Get
            ' Case-insensitive comparison, so an ID of "ADMIN" or "Admin" also returns True.
            Return MedicalStaffID.ToLower = "admin".ToLower
        End Get

    End Property
    Public ReadOnly Property IsUsingEmergencyCredentials() As Boolean
        Get
            ' True only when the emergency password flag is set and the ID is the emergency one;
            ' either alone returns False.
            Return IsUsingEmergencyPassword AndAlso IsUsingEmergencyUserID
        End Get

    End Property
    Public ReadOnly Property LastName() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("LastName"))
        End Get
    End Property

    Public ReadOnly Property FirstName() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("FirstName"))
        End Get
    End Property

    Public ReadOnly Property MiddleName() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("MiddleName"))
        End Get
    End Property

    Public ReadOnly Property FullName() As String
        Get
            ' CC is applied to middle and last name first, then the result is combined with the
            ' first name.
            Return CC(FirstName, CC(MiddleName, LastName))
        End Get
    End Property

    Public ReadOnly Property MedicalGroupID() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("MedicalGroupID"))
        End Get
    End Property

    Public ReadOnly Property LicenseNumber() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("LicenseNumber"))
        End Get
    End Property

    Public ReadOnly Property StateIDforLicense() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("StateIDforLicense"))
        End Get
    End Property
    Public ReadOnly Property BarCode() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("BarCode"))
        End Get
    End Property

    Public ReadOnly Property DedicatedToHospital() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("DedicatedToHospital"))
        End Get
    End Property

    Public ReadOnly Property HospitalIsPrimary() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("HospitalIsPrimary"))
        End Get
    End Property
    ''' <summary>
    ''' Field(Of Single?) returns Nothing for DBNull; the stored value must be a Single or the cast
    ''' fails.
    ''' </summary>
    Public ReadOnly Property DistanceFromWork() As Single?
        Get
            Return _drMedicalStaff.Field(Of Single?)("DistanceFromWork")
        End Get
    End Property

    Public ReadOnly Property Employee() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("Employee"))
        End Get
    End Property
    Public ReadOnly Property EmployeeID() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("EmployeeID"))
        End Get
    End Property

    Public ReadOnly Property EmployeeClassID() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("EmployeeClassID"))
        End Get
    End Property
    Public ReadOnly Property EmployeeTypeID() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("EmployeeTypeID"))
        End Get
    End Property

    Public ReadOnly Property Active() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("Active"))
        End Get
    End Property

    Public ReadOnly Property StandAloneBillingAllowed() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("StandAloneBillingAllowed"))
        End Get
    End Property

    Public ReadOnly Property DictationCode() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("DictationCode"))
        End Get
    End Property

    Public ReadOnly Property NPI() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("NPI"))
        End Get
    End Property
    ''' <summary>
    ''' Reads a column that exists only when GetSQL found it in SecurityInfo.
    ''' </summary>
    Public ReadOnly Property PrimaryDepartmentID() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("PrimaryDepartmentID"))
        End Get
    End Property


    Public ReadOnly Property WorkPhone() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("WorkPhone"))
        End Get
    End Property

    Public ReadOnly Property HomePhone() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("HomePhone"))
        End Get
    End Property

    Public ReadOnly Property CellPhone() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("CellPhone"))
        End Get
    End Property

    Public ReadOnly Property Pager() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("Pager"))
        End Get
    End Property

    Public ReadOnly Property VoiceMail() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("VoiceMail"))
        End Get
    End Property


    Public ReadOnly Property AddressLine1() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("AddressLine1"))
        End Get
    End Property

    Public ReadOnly Property AddressLine2() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("AddressLine2"))
        End Get
    End Property

    Public ReadOnly Property City() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("City"))
        End Get
    End Property

    Public ReadOnly Property StateID() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("StateID"))
        End Get
    End Property

    Public ReadOnly Property Zip5() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("Zip5"))
        End Get
    End Property

    Public ReadOnly Property Zip4() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("Zip4"))
        End Get
    End Property

    Public ReadOnly Property EmailAddress() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("EmailAddress"))
        End Get
    End Property

    Public ReadOnly Property PreferredContactMethod() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("PreferredContactMethod"))
        End Get
    End Property

    Public ReadOnly Property Fax() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("Fax"))
        End Get
    End Property

    Public ReadOnly Property PreferredWrittenContactMethod() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("PreferredWrittenContactMethod"))
        End Get
    End Property


    Public ReadOnly Property StaffCategory() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("StaffCategory"))
        End Get
    End Property
    Public ReadOnly Property StaffCategoryDescription() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("StaffCategoryDescription"))
        End Get
    End Property

    Public ReadOnly Property CanSignNote() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("CanSignNote"))
        End Get
    End Property

    Public ReadOnly Property CanBill() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("CanBill"))
        End Get
    End Property

    ''' <summary>
    ''' Reads the same MedicalStaff Active column as the Active property; ActiveFlagSecurityInfo
    ''' below reads the separate SecurityInfo flag.
    ''' </summary>
    Public ReadOnly Property ActiveFlagMedStaff() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("Active"))
        End Get
    End Property

    Public ReadOnly Property ActiveFlagSecurityInfo() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("ActiveFlag"))
        End Get
    End Property

    Public ReadOnly Property StaffTypeID() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("StaffTypeID"))
        End Get
    End Property

    ''' <summary>
    ''' Returns the SecurityInfo UserPassword column as stored.
    ''' </summary>
    Public ReadOnly Property V8UserPassword() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("UserPassword"))
        End Get
    End Property

    ''' <summary>
    ''' Like PasswordHash, this column is present only when GetSQL found Salt in SecurityInfo.
    ''' </summary>
    Public ReadOnly Property Salt() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("Salt"))
        End Get
    End Property

    Public ReadOnly Property PasswordHash() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("PasswordHash"))
        End Get
    End Property

    Public ReadOnly Property SigningPassword() As String
        Get
            Return GenericADO.DbStr(_drMedicalStaff.Item("SigningPassword"))
        End Get
    End Property

    ''' <summary>
    ''' Per-instance switch; UserRoleID consults it to choose between the normal and break-glass
    ''' roles.
    ''' </summary>
    Private _BreakGlassEnabled As Boolean = False
    Public Property BreakGlassEnabled() As Boolean
        Get
            Return _BreakGlassEnabled
        End Get
        Set(value As Boolean)
            _BreakGlassEnabled = value
            ' The cached role rows belong to a specific role, so they are rebuilt as soon as the
            ' flag changes the effective UserRoleID.
            ReloadUserRoleDetails()
        End Set
    End Property

    Public ReadOnly Property NormalUserRoleID() As Integer
        Get
            ' DirectCast needs a boxed Integer, so a DBNull NormalRoleID (no SecurityInfo row, or
            ' the default Garvefen row) raises InvalidCastException.
            Return DirectCast(_drMedicalStaff("NormalRoleID"), Integer)
        End Get
    End Property

    ''' <summary>
    ''' Uses the break-glass role only when the flag is on and that role is set. Example:
    ''' NormalRoleID 5, BreakGlassRoleID 1, flag on gives 1; flag off, or BreakGlassRoleID DBNull,
    ''' gives 5.
    ''' </summary>
    Public ReadOnly Property UserRoleID() As Integer
        Get
            If BreakGlassEnabled Then
                If BreakGlassRoleID.HasValue Then
                    Return BreakGlassRoleID.Value
                Else
                    Return NormalUserRoleID
                End If
            Else
                Return NormalUserRoleID
            End If

        End Get
    End Property


    Public ReadOnly Property BreakGlassRoleID() As Integer?
        Get
            Return _drMedicalStaff.Field(Of Integer?)("BreakGlassRoleID")
        End Get
    End Property

    Public ReadOnly Property FirstFailedLoginTime() As DateTime?
        Get
            Return _drMedicalStaff.Field(Of DateTime?)("FirstFailedLoginTime")
        End Get
    End Property
    Public ReadOnly Property NumberFailedLogins() As Integer?
        Get
            Return _drMedicalStaff.Field(Of Integer?)("NumberFailedLogins")
        End Get
    End Property
    Public ReadOnly Property LastSuccessfulLoginTime() As DateTime?
        Get
            Return _drMedicalStaff.Field(Of DateTime?)("LastSuccessfulLoginTime")
        End Get
    End Property
    Public ReadOnly Property LastPasswordSetTime() As DateTime?
        Get
            Return _drMedicalStaff.Field(Of DateTime?)("LastPasswordSetTime")
        End Get
    End Property
    Public ReadOnly Property LockoutTime() As DateTime?
        Get
            Return _drMedicalStaff.Field(Of DateTime?)("LockoutTime")
        End Get
    End Property
    Public ReadOnly Property LockedOut() As Boolean
        Get
            Return GenericADO.DbBool(_drMedicalStaff.Item("LockedOut"))
        End Get
    End Property
    ''' <summary>
    ''' Reads NNMPrivileges, not the instance's BreakGlassEnabled flag; this class does not link the
    ''' two.
    ''' </summary>
    Public ReadOnly Property IsBreakGlassEnabled As Boolean
        Get
            Return NNMPrivileges.IsBreakGlassEnabled()
        End Get
    End Property

    ''' <summary>
    ''' Example: with NormalRoleID 5 and break glass on with BreakGlassRoleID 1, UserRoleID is 1 and
    ''' this returns True.
    ''' </summary>
    Public ReadOnly Property IsAdministratorRole() As Boolean
        Get
            Return UserRoleID = NNMUser.ADMINISTRATIVE_ROLE_ID
        End Get
    End Property

    ''' <summary>
    ''' Nothing means not loaded; it also stays Nothing when the user has no NormalRoleID, so the
    ''' getter retries the load on each read and returns Nothing.
    ''' </summary>
    Private _userRoleDetails As DataTable
    Public ReadOnly Property UserRoleDetails() As DataTable
        Get
            If _userRoleDetails Is Nothing Then
                ReloadUserRoleDetails()
            End If
            Return _userRoleDetails
        End Get
    End Property
    ''' <summary>
    ''' Throws for an unknown permission ID before touching the role cache, then returns the level
    ''' stored for the current role, or NoAccessLevel when the role has no row for it.
    ''' </summary>
    Public Function UserSecurityLevelForFunction(permissionID As String) As UserRoles.NNMPrivilegeSecuirtyLevel
        If Not NNMPrivilegeCollection.PermissionExists(permissionID) Then
            Throw New Exception("ERROR: The permission: " & permissionID & " was not found in the permissions dictionary.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If
        ' The filter uses the current UserRoleID; the cached table holds that role's rows, as setting
        ' BreakGlassEnabled reloads them (ReloadUserRoleDetails).
        Dim url As DataRow() = UserRoleDetails.Select("RoleID=" & UserRoleID & " AND PermissionID = " & GenericADO.SQLStr(permissionID))
        ' A permission with no row for this role is treated as no access rather than an error.
        If url.Count = 0 Then
            Return UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel
        End If
        ' Only the first matching row counts; SecurityLevel goes through CInt before the enum
        ' conversion.
        Return CType(CInt(url(0)("SecurityLevel")), UserRoles.NNMPrivilegeSecuirtyLevel)
    End Function

    Public Sub ReloadUserRoleDetails()
        ' Cleared first so an early exit leaves no rows from a previous role in the cache.
        _userRoleDetails = Nothing
        ' An empty NormalRoleID means there is no role to load; exiting here also keeps UserRoleID
        ' from reaching the DirectCast on DBNull.
        If GenericADO.DbStr(_drMedicalStaff("NormalRoleID")) = "" Then
            Exit Sub
        End If
        ' Loads rows for the effective role, which is the break-glass role when that is active.
        ICLADO.CreateAndFillDt("SELECT * FROM UserRoleDetails WHERE RoleID = " & UserRoleID, _userRoleDetails, Nothing)
    End Sub
    ''' <summary>
    ''' Queried on every call with no caching, using the effective UserRoleID.
    ''' </summary>
    Public Function UserRoleName() As String
        Return GenericADO.DbStr(ICLADO.ExecScalar("Select [Name] from UserRoleDefinitions where RoleID = " & UserRoleID, Nothing, False))

    End Function
End Class
End Namespace
