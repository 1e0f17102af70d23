Imports System.Text
Public Module NNMMedStaff

    ''' <summary>
    ''' Both tables load lazily on first access, and clearing them to Nothing makes the next access
    ''' reload both from the database.
    ''' </summary>
    Private _dtSecurityInfo As DataTable
    ''' <summary>
    ''' Distinct selection of MedStaff information relevant to NNMMedStaff
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly Property DtSecurityInfo As DataTable
        Get
            If _dtSecurityInfo Is Nothing Then LoadCache()
            Return _dtSecurityInfo
        End Get
    End Property


    Private _dtMedStaff As DataTable
    Private ReadOnly Property DtMedStaff As DataTable
        Get
            If _dtMedStaff Is Nothing Then LoadCache()
            Return _dtMedStaff
        End Get
    End Property

    Private ReadOnly Property DrSecurityInfo(MedStaffID As String) As DataRow
        Get
            ' Only the first matching row is used, even if several rows match.
            Dim rows() As DataRow = DtSecurityInfo.Select("MedStaffID = " & SQLStr(MedStaffID))
            If rows.Count > 0 Then Return rows.First Else Return Nothing
        End Get
    End Property

    Public Sub ClearCache()
        _dtSecurityInfo = Nothing
        _dtMedStaff = Nothing
    End Sub

    Public Sub LoadCache()
        ' Reloading first clears both cached tables.
        If Not _dtSecurityInfo Is Nothing Then ClearCache()

        Dim sb As New Text.StringBuilder
        sb.AppendLine(" SELECT SecurityInfo.MedStaffID, ")
        sb.AppendLine("        SecurityInfo.StaffTypeID, ")
        sb.AppendLine("        StaffTypes.[Description] ")
        sb.AppendLine(" FROM   SecurityInfo ")
        ' The LEFT JOIN keeps security rows that have no matching staff type, so their Description
        ' comes back empty. Matching on both the organisation and the type ID keeps type IDs from
        ' different organisations apart.
        sb.AppendLine("        LEFT JOIN StaffTypes ")
        sb.AppendLine("               ON SecurityInfo.PrimaryOrgID = StaffTypes.OrgID ")
        sb.AppendLine("                  AND SecurityInfo.StaffTypeID = StaffTypes.StaffTypeID  ")
        CreateAndFillDt(sb.ToString, _dtSecurityInfo, CnGetTransaction)

        CreateAndFillDt("SELECT * FROM MedicalStaff", _dtMedStaff, CnGetTransaction)
    End Sub

    ''' <summary>
    ''' Pulls single row from the MedicalStaff table. 
    ''' If the cache contains more than 1 entry - throws exception. 
    ''' If the cache contains no rows - clears cache and reloads it, rechecks - if rows == 0 then returns no rows.
    ''' </summary>
    ''' <param name="medicalStaffID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMedicalStaffEntry(medicalStaffID As String) As DataRow
        Dim rows() As DataRow = DtMedStaff.Select("MedicalStaffID = " & SQLStr(medicalStaffID))

        ' A miss clears the cache so the second Select reloads from the database and can find
        ' staff added since the last load. If the reload still finds nothing, the method returns
        ' Nothing instead of throwing.
        If rows.Count = 0 Then
            ClearCache()
            rows = DtMedStaff.Select("MedicalStaffID = " & SQLStr(medicalStaffID))
            If rows.Count = 0 Then Return Nothing
        End If

        ' Duplicate IDs are treated as data corruption and are reported instead of picking one
        ' row.
        If rows.Count > 1 Then Throw New Exception("More than 1 staff member with ID " & _
                                                   medicalStaffID & " was found.  This should not have happened.   " & _
                                                   "This should not have happened.  Please contact Garvefen Technical" & _
                                                   " Support and report this error.")

        Return rows(0)

    End Function

    Public Function GetStaffType(MedStaffID As String) As String
        Dim dr As DataRow = DrSecurityInfo(MedStaffID)
        ' Staff with no security row get an empty string instead of an error.
        If dr Is Nothing Then Return ""
        Return DbStr(dr("StaffTypeID"))
    End Function

    Public Function GetStaffTypeDescription(MedStaffID As String) As String
        Dim dr As DataRow = DrSecurityInfo(MedStaffID)
        If dr Is Nothing Then Return ""
        Return DbStr(dr("Description"))
    End Function


    ''' <summary>
    ''' Gets staff name, optional parameter specifies type of name to get (LastFirstMiddle or FirstMiddleLast)
    ''' </summary>
    ''' <param name="medStaffID"></param>
    ''' <param name="order"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetStaffName(medStaffID As String, _
                               Optional order As StaffNameOrder = StaffNameOrder.LastFirstMiddle) As String
        ' This fixed account ID is matched case-insensitively and never reaches the staff lookup.
        If medStaffID.ToLower = "garvefen" Then Return "Garvefen"

        ' Blank IDs return early, so no database lookup or exception happens for them.
        If medStaffID.Trim = "" Then Return "" 'nurses etc.

        Dim rowMed As DataRow = GetMedicalStaffEntry(medStaffID)
        ' Unlike the lookup it calls, an unknown ID here raises an exception.
        If rowMed Is Nothing Then Throw New NotSupportedException("Could not find staff member: " & medStaffID)

        Select Case order
            Case StaffNameOrder.LastFirstMiddle
                ' An empty middle name is dropped along with its space, so Last "L", First "F"
                ' gives "L, F", and adding Middle "M" gives "L, F M".
                If DbStr(rowMed("MiddleName")) <> "" Then
                    Return DbStr(rowMed("LastName")) & ", " & _
                           DbStr(rowMed("FirstName")) & " " & DbStr(rowMed("MiddleName"))
                Else
                    Return DbStr(rowMed("LastName")) & ", " & _
                           DbStr(rowMed("FirstName"))
                End If

            Case StaffNameOrder.FirstMiddleLast
                If DbStr(rowMed("MiddleName")) <> "" Then
                    Return DbStr(rowMed("FirstName")) & " " & _
                           DbStr(rowMed("MiddleName")) & " " & _
                           DbStr(rowMed("LastName"))
                Else
                    Return DbStr(rowMed("FirstName")) & " " & _
                           DbStr(rowMed("LastName"))
                End If
        End Select

        ' This line runs only when order is not one of the enum's defined values.
        Return ""

    End Function

    Public Enum StaffNameOrder
        LastFirstMiddle
        FirstMiddleLast
    End Enum

End Module
