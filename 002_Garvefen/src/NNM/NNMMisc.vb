Imports C1.Win.C1TrueDBGrid
Imports System.Text
Imports System.Web

Namespace NNM
''' <summary>
''' Shared helper routines used across the neonatal notes application, kept in one module that holds
''' no state of its own. They cover ordering of loosely typed values, opening help and external
''' documents, gestational and postmenstrual age arithmetic, weight conversion, exam scheduling,
''' building SQL where-clauses for data extracts, and session shutdown. Database work goes through
''' module-level helpers such as CreateAndFillDt, ExecNonQuery and SQLStr. Several routines read
''' CurrentUser, so a user must be signed in before the logging, extract, blood gas and break-glass
''' routines are called. GAStringToWeeks accepts the text GAWeeksToString produces for 0–99 weeks
''' and 0–6 days, and GrowthPercentile uses PMAweeksInteger to pick its chart row.
''' </summary>
Public Module NNMMisc

    'Other locations for creating help file: Dictionary Module, NNMGlobals.vb, and Neonatal_Notes_Manager.vb

    Public Function CompareSystemTypeObjects(ByVal value1 As Object, ByVal value2 As Object) As Integer
        ' Two-argument form compares case-insensitively; the three-argument overload holds the
        ' ordering rules.
        Return CompareSystemTypeObjects(value1, value2, True)
    End Function

    ''' <summary>
    ''' Returns a negative, zero or positive Integer ordering value1 against value2. DBNull and
    ''' Nothing are handled first. Otherwise value1's runtime TypeCode picks the comparison and
    ''' value2 is converted to that same type, so Int32 5 against the string "7" becomes
    ''' 5.CompareTo(7) and returns a negative number. A value2 that cannot be converted raises the
    ''' Convert exception, for example FormatException for "abc" against an Int32.
    ''' </summary>
    Public Function CompareSystemTypeObjects( _
          ByVal value1 As Object, _
          ByVal value2 As Object, _
          ByVal IgnoreCase As Boolean) _
              As Integer
        'From Excerpt from VBRUN source
        Dim bReturn As Integer

        ' Boolean ordering puts False before True, so swapping the arguments makes DBNull sort
        ' first. If value1 is DBNull and value2 is not, this is False.CompareTo(True), a negative
        ' result; if both are DBNull it is 0. Nothing does not count as DBNull here, so Nothing
        ' against DBNull returns a positive value.
        If (IsDBNull(value1) Or IsDBNull(value2)) Then
            bReturn = IsDBNull(value2).CompareTo(IsDBNull(value1))
        ElseIf (IsNothing(value1) Or IsNothing(value2)) Then
            ' Same technique as the DBNull branch: Nothing sorts before any real value, and two
            ' Nothings compare equal.
            bReturn = IsNothing(value2).CompareTo(IsNothing(value1))
        Else
            ' Only value1's type is inspected; value2 must be convertible to it.
            Select Case Type.GetTypeCode(value1.GetType)
                Case TypeCode.Byte
                    bReturn = Convert.ToByte(value1).CompareTo(Convert.ToByte(value2))
                Case TypeCode.SByte
                    bReturn = Convert.ToSByte(value1).CompareTo(Convert.ToSByte(value2))
                Case TypeCode.Int16
                    bReturn = Convert.ToInt16(value1).CompareTo(Convert.ToInt16(value2))
                Case TypeCode.Int32
                    bReturn = Convert.ToInt32(value1).CompareTo(Convert.ToInt32(value2))
                Case TypeCode.Int64
                    bReturn = Convert.ToInt64(value1).CompareTo(Convert.ToInt64(value2))
                Case TypeCode.UInt16
                    bReturn = Convert.ToUInt16(value1).CompareTo(Convert.ToUInt16(value2))
                Case TypeCode.UInt32
                    bReturn = Convert.ToUInt32(value1).CompareTo(Convert.ToUInt32(value2))
                Case TypeCode.UInt64
                    bReturn = Convert.ToUInt64(value1).CompareTo(Convert.ToUInt64(value2))
                Case TypeCode.Single
                    bReturn = Convert.ToSingle(value1).CompareTo(Convert.ToSingle(value2))
                Case TypeCode.Double
                    bReturn = Convert.ToDouble(value1).CompareTo(Convert.ToDouble(value2))
                Case TypeCode.Boolean
                    ' False sorts before True.
                    bReturn = Convert.ToBoolean(value1).CompareTo(Convert.ToBoolean(value2))
                Case TypeCode.Char
                    If (IgnoreCase) Then
                        ' Both characters are upper-cased before comparing, so 'a' and 'A' return
                        ' 0.
                        bReturn = Char.ToUpper(Convert.ToChar(value1)).CompareTo(Char.ToUpper(Convert.ToChar(value2)))
                    Else
                        bReturn = Convert.ToChar(value1).CompareTo(Convert.ToChar(value2))
                    End If
                Case TypeCode.String
                    If (IgnoreCase) Then
                        ' Upper-casing both sides makes "abc" and "ABC" equal; the comparison
                        ' itself is the culture-sensitive String.CompareTo.
                        bReturn = Convert.ToString(value1).ToUpper.CompareTo(Convert.ToString(value2).ToUpper)
                    Else
                        bReturn = Convert.ToString(value1).CompareTo(Convert.ToString(value2))
                    End If
                Case TypeCode.Decimal
                    bReturn = Convert.ToDecimal(value1).CompareTo(Convert.ToDecimal(value2))
                Case TypeCode.DateTime
                    bReturn = Convert.ToDateTime(value1).CompareTo(Convert.ToDateTime(value2))
                Case Else
                    ' Types with no case above, such as Guid or a custom class, are rejected
                    ' rather than compared.
                    Throw New ArgumentException("Value1 (" & value1.GetType.ToString & ") is not a supported comparable type in CompareBaseObjects.")
            End Select
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Displays the NeoCare HTML help at a specific topic
    ''' or the top level if no topic is passed
    ''' </summary>
    Public Sub ShowNNMHelp(ByVal ParentFrm As Windows.Forms.Form, ByVal TopicFilePath As String)
        Dim HelpFilePath As String
        ' A null TopicFilePath fails at .Length and, like any other exception here, ends in
        ' GenericErrorPrompt instead of reaching the caller.
        Try
            'Search for file in current directory
            HelpFilePath = IO.Path.Combine(Environment.CurrentDirectory, "neonatal_notes_manager.chm")
            If Not IO.File.Exists(HelpFilePath) Then
                'Search for file in the application path
                HelpFilePath = IO.Path.Combine(Application.StartupPath, "neonatal_notes_manager.chm")
            End If
            If IO.File.Exists(HelpFilePath) Then
                ' The file goes through CopyFileToLocalTemp before the viewer opens, but ShowHelp
                ' still receives the original HelpFilePath.
                CopyFileToLocalTemp(HelpFilePath)
                If TopicFilePath.Length > 0 Then
                    ' Topics are addressed from the root of the compiled help, so "intro.htm"
                    ' becomes "/intro.htm"; a path that already starts with "/" is used as is.
                    If TopicFilePath(0) <> "/" Then
                        TopicFilePath = "/" & TopicFilePath
                    End If
                    Help.ShowHelp(ParentFrm, "File://" & HelpFilePath, HelpNavigator.Topic, TopicFilePath)
                Else
                    ' An empty topic opens the table of contents instead of a page.
                    Help.ShowHelp(ParentFrm, "File://" & HelpFilePath, HelpNavigator.TableOfContents)
                End If
            Else
                ' When neither location has the file, HelpFilePath still holds the startup-path
                ' candidate, so that second location is the one reported.
                MsgBox("Unable to find Help File: " & HelpFilePath & vbCrLf & "Contact your systems administrator for assistance.", MsgBoxStyle.Critical, "Help File Not Found")
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' True when at least one of the three interface configuration items is set; OrElse stops at
    ''' the first true item, so later items are not read once one is on.
    ''' </summary>
    Public Function AnyInterfaceEnabled() As Boolean
        Return NNMConfig.NNMConfigItem("GarvefenADT") OrElse NNMConfig.NNMConfigItem("GarvefenLabs") OrElse NNMConfig.NNMConfigItem("GarvefenMDM")
    End Function


    Public Sub Process_Event(ByVal infant As NNMInfant, ByVal EventID As String, _
       ByVal pEventDateTime As Date, ByVal pPrimaryKeyValue As String)
        ' Forwards to the reminders rules processor and adds the infant's OrgID as the first
        ' argument.
        Reminders.RulesProcessor.Process_Event(infant.OrgID, infant, EventID, pEventDateTime, pPrimaryKeyValue)
    End Sub

    Public Sub Process_Event(ByVal infant As NNMInfant, ByVal EventID As String)
        ' Shorter form for events with no time or key. Nothing for a Date is its default value
        ' (midnight, year 1), and 0 is converted to the string "0" for the key parameter.
        Process_Event(infant, EventID, Nothing, 0)
    End Sub

    ''' <summary>
    ''' Builds a staff member's name from the FirstName, MiddleName and LastName columns through CC.
    ''' Returns an empty string when no row matches.
    ''' </summary>
    Public Function GetUserFullName(ByVal UserID As String) As String
        Dim Sql As StringBuilder
        Dim dt As DataTable
        Dim dr As DataRow

        Try
            Sql = New StringBuilder
            Sql.AppendLine(" SELECT FirstName, ")
            Sql.AppendLine("        MiddleName, ")
            Sql.AppendLine("        LastName ")
            Sql.AppendLine(" FROM MedicalStaff")
            Sql.AppendLine(" WHERE  MedicalStaffID = " & SQLStr(UserID))
            dt = Nothing
            ' The throw happens inside this Try, so a failed load is shown through
            ' GenericErrorPrompt and the caller still gets an empty string, never the exception.
            If Not CreateAndFillDt(Sql.ToString, dt, CnGetTransaction) Then
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
            If dt.Rows.Count = 0 Then
                Return ""
            Else
                dr = dt.Rows(0)
                ' If MedicalStaffID matches several rows, only the first is used.
                Return (CC(DbStr(dr.Item("FirstName")), CC(DbStr(dr.Item("MiddleName")), DbStr(dr.Item("LastName")))))
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Opens a file path or web address with whatever the shell associates with it. Problems are
    ''' reported in message boxes rather than thrown to the caller.
    ''' </summary>
    Public Sub DisplayFileWithIE(ByVal Location As String)
        Try
            'Open up a file (Web URL, Web address, network file path, local file path)
            'from a Windows dialog. Determines if the location is a local path being used but 
            'the file no longer exists, and gives a warning message if does not exist.

            'Warn the user if no file location is in the database
            If Location.Trim.Length = 0 Then
                MsgBox("No file has been established.", vbOKOnly, "Warning Message")
                Exit Sub
            End If

            ' A relative path or malformed text makes this constructor throw UriFormatException,
            ' which the Catch turns into the error message. A null Location fails earlier, at
            ' Trim, and ends in the same Catch.
            Dim MyFileUri As System.Uri = New System.Uri(Location)

            'Warn users if the file doesn't exist in the folder location listed (does not access or open file)
            If MyFileUri.IsFile AndAlso Not IO.File.Exists(Location) Then
                ' Only file URIs, meaning local drive or UNC paths, are checked for existence; web
                ' addresses go straight to Process.Start without any check.
                MsgBox("'" & Location & "' is not accessible or does not exist." & _
                       "  Please contact your system administrator for assistance.", vbOKOnly, "Error Message")
                Exit Sub
            End If

            'Open file and handle any errors
            'Test cases: C:\Sample.pdf, C:\Sample.txt, C:\Sample Document.pdf, C:\Sample%Document.pdf,
            'C:\Folder\SubFolder%\Sample File.pdf, \\Server\Network Folder\2014.10.01 Sample File.txt
            'http://example.com/Sample.pdf, http://example.com/Sample Document.pdf,
            'C:/Sample-Files%2014%&%18%Properties.txt
            'For a NON-existent file, (like "C:\Sample Document I Do Not Exist.pdf")
            '-It won't open .pdf or .txt in Adobe or Notepad respectively, 
            '-nor will it download a website or .mp3 file,
            '-nor open Microsoft Word (even though they're Microsoft Word files)
            If MyFileUri.IsWellFormedOriginalString Or MyFileUri.IsFile Then   'If the path is a file path or well-formed address
                ' File paths and addresses that are well formed as typed are started unchanged.
                System.Diagnostics.Process.Start(Location)
            Else    'Workaround to original VB file load confirmation issue
                ' Any other address is escaped before starting, so a space inside a web address is
                ' sent as %20.
                System.Diagnostics.Process.Start(System.Uri.EscapeUriString(Location))
            End If
        Catch ex As Exception
            MsgBox("There was an error attempting to open the file/website:" & vbCrLf & vbCrLf & _
                    Location & vbCrLf & vbCrLf & "Please contact your system administrator for assistance." & _
                    vbCrLf & vbCrLf & "Error: " & ex.Message, vbOKOnly, "Error Message")
        End Try
    End Sub


    ''' <summary>
    ''' One gram is about 0.0353 ounces, so 1000 g returns 35.2739619 oz.
    ''' </summary>
    Public Function OuncesFromGrams(ByVal MyGrams As Double) As Double
        Return MyGrams * 0.0352739619
    End Function

    ''' <summary>
    ''' Splits total ounces into whole pounds and remaining ounces. For example, 100 oz gives
    ''' Floor(100/16) = 6 lbs and 100 Mod 16 = 4 oz. Mod on a Double keeps the fraction, so 35.27 oz
    ''' gives 2 lbs and 3.27 oz, with the ounces formatted by ToStrISODecimalPlaces using one
    ''' decimal place.
    ''' </summary>
    Public Function LbsOz(ByVal MyOunces As Double) As String
        Dim lngLbs As Integer = Math.Floor(MyOunces / 16)
        Dim dbOz As Double = MyOunces Mod 16
        LbsOz = lngLbs & " lbs " & dbOz.ToStrISODecimalPlaces(1, Nothing, Nothing) & " oz"
    End Function

    ''' <summary>
    ''' Parses text such as "32" or "41 3/7" into weeks and days and returns True on success. On
    ''' failure it returns False with a user-facing reason in GAErrorMessage. Both ByRef outputs
    ''' stay -1 on failure, because they are reset before any check and only written at the end.
    ''' </summary>
    Public Function GAStringToWeeks(ByVal GAString As String, ByRef PassGAWeeks As Integer, ByRef PassGADays As Integer, ByRef GAErrorMessage As String) As Boolean
        'For now, allow the GA string to follow the format of x(x y/7 where x is one or 2 digits for weeks and the y/7 is optional number of days from 1 to 6

        GAErrorMessage = ""
        PassGADays = -1
        PassGAWeeks = -1
        GAString = Trim(GAString)

        Dim Days As Integer
        Dim Weeks As Integer
        Dim j As Integer

        Dim strGAWeekPart As String
        Dim strGADaysPart As String

        ' The first space separates weeks from days; with no space the whole string is taken as
        ' weeks, and days are 0.
        j = InStr(GAString, " ")
        If j < 1 Then
            'Weeks only portion of string
            strGAWeekPart = GAString
        Else
            ' Left keeps the space, giving "41 " for "41 3/7"; IsNumeric and CInt both accept the
            ' trailing blank.
            strGAWeekPart = Left(GAString, j)
        End If
        If IsNumeric(strGAWeekPart) Then
            Try
                ' IsNumeric accepts "32.5", so decimals are rejected explicitly instead of being
                ' rounded by CInt.
                If strGAWeekPart.Contains(".") Then
                    GAErrorMessage = "Gestational Age cannot contain a decimal point."
                    Return False
                Else
                    ' IsNumeric can pass values too large for Integer, such as "99999999999"; CInt
                    ' then overflows and the Catch reports the weeks as invalid.
                    Weeks = CInt(strGAWeekPart)
                End If
            Catch ex As Exception
                GAErrorMessage = "Weeks portion of Gestational Age is invalid."
                Return False
            End Try
        Else
            GAErrorMessage = "Weeks portion of Gestational Age is invalid." & _
                             "  If Gestational Age is less than a week, the week must be entered as zero."
            Return False
        End If
        ' Negative input such as "-1" passes IsNumeric and CInt, so this range check is what
        ' rejects it; 99 is still accepted.
        If Weeks < 0 Or Weeks > 99 Then
            GAErrorMessage = "Weeks portion of Gestational Age is invalid; must be 0 or less than 99." & _
                             " If Gestational Age is less than a week, the week must be entered as zero."
            Return False
        End If

        If j < 1 Then
            Days = 0
        Else
            'See if we have a string like "41 3/7", i.e., strGAWeekPart would be "41 " and strGADaysPart would be "3/7"
            strGADaysPart = Mid(GAString, j + 1, 1)
            ' Exactly one character after the space is read as days, so "41 3/7" yields "3" and a
            ' two-digit day count cannot be entered.
            If IsNumeric(strGADaysPart) Then
                Try
                    Days = CInt(strGADaysPart)
                Catch ex As Exception
                    GAErrorMessage = "Days portion of Gestational Age is invalid; must be entered as x/7, with one space between the weeks and the 'x/7'."
                    Return False
                End Try
                ' Zero days must be written without the fraction, as "41", and 7 or more would be
                ' a full week, so only 1 to 6 are allowed here.
                If Days < 1 Or Days > 6 Then
                    GAErrorMessage = "Days portion of Gestational Age is invalid; must be greater than 0 and less than 7."
                    Return False
                Else
                    ' The two characters after the day digit must be "/7"; "41 3/8" and "41 3" are
                    ' rejected here.
                    If Mid(GAString, j + 2, 2) <> "/7" Then
                        GAErrorMessage = "Days portion of Gestational Age is invalid; must be entered as 'x/7', with one space between the weeks and the 'x/7'."
                        Return False
                    End If
                End If
            Else
                GAErrorMessage = "Days portion of Gestational Age is invalid; must be entered as x/7, with one space between the weeks and the 'x/7'."
                Return False
            End If
        End If
        ' The outputs are assigned only after every check has passed.
        PassGADays = Days
        PassGAWeeks = Weeks
        Return True
    End Function

    ''' <summary>
    ''' Formats weeks and days as "41 3/7", or just "41" when Days is 0 or negative. Days is written
    ''' as given, so 40 and 9 give "40 9/7", which GAStringToWeeks would not accept.
    ''' </summary>
    Public Function GAWeeksToString(ByVal Weeks As Integer, ByVal Days As Integer) As String
        'Convert integer values weeks and days into a string 
        Dim strDays As String = ""
        If Days > 0 Then
            strDays = " " & CStr(Days) & "/7"
        End If
        GAWeeksToString = CStr(Weeks) & strDays
    End Function

    ''' <summary>
    ''' Converts a total day count to the same weeks-and-days text. For example, 290 days gives
    ''' Floor(290/7) = 41 weeks and 290 - 287 = 3 days, so the result is "41 3/7"; 287 days gives
    ''' just "41" through ToStrISO.
    ''' </summary>
    Public Function GADaysToString(ByVal Days As Long) As String
        'Convert Total Days into weeks weeks and days string 

        Dim intWeeks As Long

        GADaysToString = ""
        intWeeks = CInt(Math.Floor(Days / 7))
        Dim intDays As Long = Days - (intWeeks * 7)
        If intDays = 0 Then
            'exact weeks
            GADaysToString = intWeeks.ToStrISO
        Else
            GADaysToString = intWeeks.ToStrISO & " " & intDays.ToString & "/7"
        End If
    End Function

    ''' <summary>
    ''' Names each quote character present, single quote first and then double quote, each
    ''' description followed by a space. An empty result means neither quote was found.
    ''' </summary>
    Public Function InvalidCharacterFoundForSQL(ByVal CheckText As String) As String
        Dim InvalidCharacterFound As String = ""
        If InStr(CheckText, "'") > 0 Then
            InvalidCharacterFound = "single quote (') "
        End If
        If InStr(CheckText, """") > 0 Then
            InvalidCharacterFound &= "double quote (" & """" & ") "
        End If
        InvalidCharacterFoundForSQL = InvalidCharacterFound
    End Function

    ''' <summary>
    ''' Adds an interval to DataDate according to the unit text; for example, 2 "weeks" adds 14 days
    ''' and 3 "months" uses AddMonths. Returns Nothing, the default Date, when any argument is
    ''' DBNull or the unit is Nothing or empty.
    ''' </summary>
    Public Function NextExamDate(ByVal NextExamIn As Object, ByVal NextExamUOM As Object, ByVal DataDate As Object) As Date
        If Not IsDBNull(NextExamIn) AndAlso Not IsDBNull(DataDate) AndAlso Not IsDBNull(NextExamUOM) AndAlso Not String.IsNullOrEmpty(NextExamUOM) Then
            ' The unit is lower-cased and trimmed, so " Weeks " matches "weeks".
            Select Case CStr(NextExamUOM).ToLower.Trim
                Case "days"
                    NextExamDate = CDate(DataDate).AddDays(CInt(NextExamIn))
                Case "weeks"
                    NextExamDate = CDate(DataDate).AddDays(CInt(NextExamIn) * 7)
                Case "months"
                    NextExamDate = CDate(DataDate).AddMonths(CInt(NextExamIn))
                Case "years"
                    NextExamDate = CDate(DataDate).AddYears(CInt(NextExamIn))
                ' Reached when the unit is only whitespace: it passed the empty test above but
                ' trims to "".
                Case ""
                    Return Nothing
                Case Else
                    ' Any other unit text is treated as bad data and thrown to the caller.
                    Throw New IO.InvalidDataException("NextExamUOM does not contain a valid date unit of measure.  - " & CStr(NextExamUOM))
            End Select
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Signs the user off and ends the process. It logs the logoff, clears the single-login record
    ''' when that setting is on, releases the user's feature locks, then exits. Nothing is logged if
    ''' no user is signed in or EnsureCnOpen returns False.
    ''' </summary>
    Public Sub QuitNNM()
        'This was previously duplicated in NNMGlobals and Neonatal_Notes_Manager.
        'Supplementing modNNMInfant
        Try
            If Not CurrentUser Is Nothing Then
                If EnsureCnOpen() Then
                    ' Activity code 8 records a logoff, and the time comes from the database's
                    ' dbo.ISOGetDate rather than the local clock.
                    ExecNonQuery("Insert into SystemUserActivityLog (userid, activitydatetime, usersystemactivity, usersystemactivitycode) " & _
                      "values(" & SQLStr(CurrentUser.MedicalStaffID) & ", dbo.ISOGetDate(), 'Logoff',8)", True, "")
                    If NNMConfig.DBValue("AllowOneLogin") Then
                        ' Removing the ActiveLogins row lets the same user sign in again when only
                        ' one login at a time is allowed.
                        ExecNonQuery("Delete from ActiveLogins where UserID = " & SQLStr(CurrentUser.MedicalStaffID), "")
                    End If
                    FeatureLocks.RelaseAllLocksForCurUser()
                End If
            End If
        Catch sex As SqlClient.SqlException
            'Delete errors in user logging only
            Select Case sex.Number
                ' Only this error number is swallowed, so shutdown continues after a dropped
                ' connection. Any other SqlException is rethrown before the exit code below runs,
                ' and non-SQL exceptions are not caught here at all.
                Case 10054
                    'connection forcibly closed by remote host.
                Case Else
                    'Meaning if the exception is any other than the above in the select, throw it for handling.
                    Throw
            End Select
        End Try

        ' Application.Exit closes the forms, DoEvents lets pending messages run, and Kill then
        ' ends the process even if something keeps it alive. Inside the host process named in this
        ' check, the process is left running and the user is asked to stop it.
        If Not System.Diagnostics.Process.GetCurrentProcess.ProcessName.ToLower = "vb6" Then
            Application.Exit()
            Application.DoEvents()
            System.Diagnostics.Process.GetCurrentProcess.Kill()
        Else
            MsgBox("QuitNNM was called from the ElroVo.dll " +
                   "but the application can not close automatically while in the VB6 IDE." +
                   vbCrLf + "Please quit the debugger manually by stopping the execution.", MsgBoxStyle.OkOnly, "QuitNNM")
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive, so "F" and "f" both give "Fe"; any other code, including an empty one,
    ''' gives "Un".
    ''' </summary>
    Public Function GetGenderAbbreviation(ByVal GenderCode As String) As String
        Select Case LCase(GenderCode)
            Case "f"
                Return "Fe"
            Case "m"
                Return "Ma"
            Case "a"
                Return "Amb"
            Case Else
                Return "Un"
        End Select
    End Function

    ''' <summary>
    ''' True for the listed data point codes in any letter case, and False for everything else.
    ''' </summary>
    Function DataExtractDataPointFurtherQualification(ByVal DataPointCodeID As String) As Boolean
        Select Case LCase(DataPointCodeID)
            Case "diag", "med", "proc", "momrisk", "mommed", "diagonsetdol"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Builds a SQL where-clause fragment from the rule parameter rows of one data extract, for the
    ''' current user's organization, with rows taken in SortOrder. ExtractRuleType must be exactly
    ''' "infant" or "datapoint". The "datapoint" form also joins DataExtractDataPoints to get
    ''' DataPointCodeID and limits rows to one data point. No rows gives an empty string.
    ''' </summary>
    Function DataExtractDataPointRuleSQL(ByVal DataExtractID As Long, ByVal ExtractRuleType As String, ByVal DataExtractDataPointID As Integer) As String
        Dim strSQL As String = ""
        Dim strLastWhere As String = ""
        Dim dtRuleParameters As DataTable = Nothing
        Dim strRuleParmaterType As String = ""
        Select Case ExtractRuleType
            Case "infant"
                CreateAndFillDt("Select * from DataExtractRuleParameters where  OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " and DataExtractID = " & DataExtractID & " and ExtractRuleType = 'infant' " & _
                                 " order by SortOrder", dtRuleParameters, Nothing)
                If dtRuleParameters.Rows.Count = 0 Then Return ""
            Case "datapoint"
                CreateAndFillDt("Select DataExtractRuleParameters.*, DataPointCodeID from DataExtractRuleParameters " & _
                                " left join DataExtractDataPoints on DataExtractRuleParameters.DataExtractDataPointID = DataExtractDataPoints.DataExtractDataPointID  " & _
                                " where  OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " and DataExtractRuleParameters.DataExtractID = " & DataExtractID & " and ExtractRuleType = 'datapoint'  and DataExtractRuleParameters.DataExtractDataPointID = " & DataExtractDataPointID & _
                                " order by SortOrder", dtRuleParameters, Nothing)
                If dtRuleParameters.Rows.Count = 0 Then Return ""
        End Select

        ' With more than two rows, the last row's MyField must be "and" or "or". That single word
        ' then joins every condition, so mixed and/or logic cannot be expressed. With two or fewer
        ' rows no joiner is read.
        If dtRuleParameters.Rows.Count > 2 Then
            strRuleParmaterType = DbStr(dtRuleParameters.Rows(dtRuleParameters.Rows.Count - 1).Item("MyField"))    'Check to see last parameter is an 'and' or 'or'
            If LCase(strRuleParmaterType) <> "or" And LCase(strRuleParmaterType) <> "and" Then
                Return "Error: There are multiple rules but no 'and' or 'or' parameter in the rule set."
            End If
            ' DataPointCodeID exists only in the "datapoint" query. For a diagonsetdol data point
            ' with several rules, its parameters are deleted and no clause is returned.
            If dtRuleParameters.Columns.Contains("DataPointCodeID") AndAlso LCase(DbStr(dtRuleParameters.Rows(dtRuleParameters.Rows.Count - 1).Item("DataPointCodeID"))) = "diagonsetdol" Then
                ExecNonQuery("Delete from DataExtractRuleParameters where DataExtractDataPointID = " & DataExtractDataPointID, "")
                Return ""
            End If
        Else
            strRuleParmaterType = ""
        End If

        ' Worked example: rows for GestationalAgeWeeks range 24 to 28, GenderCodeID = F, and a
        ' final "and" row give "(GestationalAgeWeeks >= 24 and GestationalAgeWeeks <= 28) and
        ' (GenderCodeID = 'F')".
        For Each drRuleParameters As DataRow In dtRuleParameters.Rows
            Dim strMyField As String = DbStr(drRuleParameters.Item("MyField"))
            Select Case strMyField
                ' Classifier-based fields are not turned into SQL. Instead, the data point's
                ' stored parameters are deleted and an empty string is returned, discarding any
                ' clauses built from earlier rows.
                Case "DiagnosisCodeClassifierID"
                    ExecNonQuery("Delete from DataExtractRuleParameters where DataExtractDataPointID = " & DataExtractDataPointID, "")
                    Return ""
                Case "MedicationCodeClassifierID"
                    ExecNonQuery("Delete from DataExtractRuleParameters where DataExtractDataPointID = " & DataExtractDataPointID, "")
                    Return ""
                Case "ProcedureCodeClassifierID"
                    ExecNonQuery("Delete from DataExtractRuleParameters where DataExtractDataPointID = " & DataExtractDataPointID, "")
                    Return ""
                Case "AdmitDate"    'Admitdate is in the InfantAdmits table
                    ' "range" makes Value1 the inclusive lower bound and Value2 the inclusive
                    ' upper bound; other operators compare against Value1 alone. Dates are quoted
                    ' as strings.
                    If DbStr(drRuleParameters.Item("MyOperator")) = "range" Then
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantAdmits where " & DbStr(drRuleParameters.Item("MyField")) & " >= '" & DbStr(drRuleParameters.Item("Value1")) & "' and " & DbStr(drRuleParameters.Item("MyField")) & " <= '" & DbStr(drRuleParameters.Item("Value2")) & "'))"
                    Else
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantAdmits where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End If
                Case "DischargeDate"
                    Select Case LCase(DbStr(drRuleParameters.Item("MyOperator")))
                        Case "none/today"   'Patient is still in the hospital
                            ' Still admitted means a discharge at or after the current server
                            ' time, or no discharge at all. This is checked in
                            ' ListInfantHospitalStays rather than InfantDischarges.
                            strLastWhere = "(PatientID in (select distinct PatientID from ListInfantHospitalStays where " & _
                                        "" & DbStr(drRuleParameters.Item("MyField")) & " >= '" & SQLServerDateTime() & "' or " & DbStr(drRuleParameters.Item("MyField")) & " is null))"
                        Case "range"
                            strLastWhere = "(PatientID in (select distinct PatientID from InfantDischarges where " & _
                                            "" & DbStr(drRuleParameters.Item("MyField")) & " >= '" & DbStr(drRuleParameters.Item("Value1")) & "' and " & DbStr(drRuleParameters.Item("MyField")) & " <= '" & DbStr(drRuleParameters.Item("Value2")) & "'))"
                        Case Else
                            strLastWhere = "(PatientID in (select distinct PatientID from InfantDischarges where " & _
                                            "" & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End Select
                Case "GestationalAgeWeeks", "BirthWeight"
                    If DbStr(drRuleParameters.Item("MyOperator")) = "range" Then
                        ' Numeric fields are inserted unquoted, for example "(BirthWeight >= 500
                        ' and BirthWeight <= 1000)".
                        strLastWhere = "(" & DbStr(drRuleParameters.Item("MyField")) & " >= " & DbStr(drRuleParameters.Item("Value1")) & " and " & DbStr(drRuleParameters.Item("MyField")) & " <= " & DbStr(drRuleParameters.Item("Value2")) & ")"
                    Else
                        strLastWhere = "(" & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & ")"
                    End If
                Case "DischargeDispositionCodeID"   'This is in the InfantDischarges table
                    ' With "in", Value1 is inserted raw and must already be a parenthesized list
                    ' such as "(1,2)"; other operators wrap Value1 in single quotes. The same
                    ' pattern repeats for the coded fields below.
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantDischarges where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & "))"
                    Else
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantDischarges where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End If
                Case "DeliveryMode"
                Case "GenderCodeID"
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        strLastWhere = "(" & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & ")"
                    Else
                        strLastWhere = "(" & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "')"    'Gender codeID
                    End If
                Case "InfantClassifierID"   'Still going to leverage CodeClassificiations table because you no longer build what you want in this area. Has been parsed down.
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        ' Infant classifiers are looked up in CodeClassifications, where CodeValue
                        ' holds the PatientID.
                        strLastWhere = "PatientID in (select CodeValue from CodeClassifications where CodeType = 'Infants' and CodeClassifierId in " & DbStr(drRuleParameters.Item("Value1")) & ")"
                    Else
                        strLastWhere = "PatientID in (select CodeValue from CodeClassifications where CodeType = 'Infants' and CodeClassifierId = '" & DbStr(drRuleParameters.Item("Value1")) & "')"
                    End If
                Case "GeneralMedicationID"
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        strLastWhere = "(PatientID in (select distinct PatientID from ListInfantMedicationsOrdered where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & "))"
                    Else
                        strLastWhere = "(PatientID in (select distinct PatientID from ListInfantMedicationsOrdered where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End If
                Case "MedicationCodeID"
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantMedications where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & "))"
                    Else
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantMedications where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End If
                Case "MaternalRiskFactorsID"
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        ' Maternal risks are keyed by pregnancy, so the join to infants on
                        ' pregnancyid maps them to each infant's PatientID.
                        strLastWhere = "(PatientID in (select distinct PatientID from infmaternalrisks left join infants on infants.pregnancyid = infmaternalrisks.pregnancyid where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & "))"
                    Else
                        strLastWhere = "(PatientID in (select distinct PatientID from infmaternalrisks left join infants on infants.pregnancyid = infmaternalrisks.pregnancyid where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End If
                Case "MaternalRiskClassifierID"
                    ExecNonQuery("Delete from DataExtractRuleParameters where DataExtractDataPointID = " & DataExtractDataPointID, "")
                    Return ""
                Case "MaternalMedicationId"
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        strLastWhere = "(PatientID in (select distinct PatientID from infmaternalmeds left join infants on infants.pregnancyid = infmaternalmeds.pregnancyid where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & "))"
                    Else
                        strLastWhere = "(PatientID in (select distinct PatientID from infmaternalmeds left join infants on infants.pregnancyid = infmaternalmeds.pregnancyid where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End If
                Case "MaternalMedicationClassifierID"
                    ExecNonQuery("Delete from DataExtractRuleParameters where DataExtractDataPointID = " & DataExtractDataPointID, "")
                    Return ""
                Case "ProblemCodeID"
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantProblems where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & "))"
                    Else
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantProblems where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End If
                Case "ProcedureCodeID"
                    If DbStr(drRuleParameters.Item("MyOperator")) = "in" Then
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantProcedures where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " " & DbStr(drRuleParameters.Item("Value1")) & "))"
                    Else
                        strLastWhere = "(PatientID in (select distinct PatientID from InfantProcedures where " & DbStr(drRuleParameters.Item("MyField")) & " " & DbStr(drRuleParameters.Item("MyOperator")) & " '" & DbStr(drRuleParameters.Item("Value1")) & "'))"
                    End If
            End Select
            ' The "and"/"or" row only supplies the joiner and adds no condition. Every other row
            ' appends its clause, separated from the previous one by the joiner.
            If Not LCase(DbStr(drRuleParameters.Item("MyField"))) = "or" And Not LCase(DbStr(drRuleParameters.Item("MyField"))) = "and" Then
                If strSQL = "" Then
                    strSQL = strLastWhere
                Else
                    strSQL = strSQL & " " & strRuleParmaterType & " " & strLastWhere
                End If
            End If
        Next
        DataExtractDataPointRuleSQL = strSQL
    End Function

    ''' <summary>
    ''' Postmenstrual age in whole weeks: gestational age in days plus days since birth, floored by
    ''' Int. For example, 196 days plus 10 days old is 206, and 206/7 = 29.4 gives 29. Returns -1
    ''' when BirthDate is after AsOfDate.
    ''' </summary>
    Public Function PMAweeksInteger(ByVal GAtotalDays As Integer, ByVal BirthDate As Date, ByVal AsOfDate As Date) As Integer
        If BirthDate > AsOfDate Then
            Return -1
        Else
            Dim intTotalDays As Integer = GAtotalDays + CInt(DateDiff(DateInterval.Day, BirthDate, AsOfDate))
            Dim intWeeks As Integer = Int(intTotalDays / 7)
            Dim intDays As Integer = intTotalDays - (intWeeks * 7)
            Return intWeeks
        End If
    End Function

    ''' <summary>
    ''' Classifies a measurement against the reference curve row for the infant's postmenstrual
    ''' week. It returns "&lt;10%", "10 to 90%" or "&gt;90%", or "-1" when GetReferenceCurve fails,
    ''' no row exists for that week, or Percent50 is zero.
    ''' </summary>
    Public Function GrowthPercentile(ByVal Infant As NNMInfant, ByVal MyValue As Decimal, ByVal AsOfDate As Date, ByVal ChartType As GrowthChartEnum) As String
        Dim dtRefCurve As DataTable
        Dim Rows As DataRow()
        Dim strGenderCodeId As String
        Dim strNeedGrowthChartData As String

        Dim PMAweek As Integer = PMAweeksInteger(Infant.GestationalAgeTotalDays, Infant.BirthDate, AsOfDate)

        dtRefCurve = Nothing

        strGenderCodeId = LCase(Infant.GenderCodeID)
        strNeedGrowthChartData = ""

        If Not modGrowthChart.GetReferenceCurve(ChartType, Infant.GenderCodeID, dtRefCurve, strNeedGrowthChartData) Then
            Return "-1"
        End If

        Rows = Nothing
        Rows = dtRefCurve.Select("Week = " & PMAweek)
        If Rows.Count > 0 Then
            If DbDec(Rows(0)("Percent50")) = 0 Then
                Return "-1"
            End If
            ' Both bounds are inclusive. With Percent10 800 and Percent90 1400, a value of 800
            ' gives "<10%", 1100 gives "10 to 90%" and 1400 gives ">90%".
            Select Case MyValue
                Case Is <= DbDec(Rows(0)("Percent10"))
                    Return "<10%"
                Case Is >= DbDec(Rows(0)("Percent90"))
                    Return ">90%"
                Case Else
                    Return "10 to 90%"
            End Select
        Else
            Return "-1"
        End If
    End Function

    ''' <summary>
    ''' Returns the lowest ratio of arterial blood gas O2 to inspired oxygen percentage over the
    ''' window, or -1 when there are no arterial gases with an O2 value. Each gas is paired with the
    ''' latest non-revised O2 therapy detail recorded at or before it.
    ''' </summary>
    Public Function LowestPaFiRatioCalc(ByVal InfantID As Integer, ByVal StartDateTime As DateTime, ByVal EndDateTime As DateTime) As Decimal
        Dim decPaFiRatio As Decimal = -1
        Dim PaFiRatioLowest As Decimal = -1
        Dim dtO2Therapy As DataTable = Nothing
        Dim dtBloodGases As DataTable = Nothing
        Dim drBloodGases As DataRow

        'Get all the blood gas data for the time period
        CreateAndFillDt("select DataDate + DataTime as DataDateTime, O2 from NrsBloodGases where  OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " and PatientID = " & SQLInt(InfantID) & " and DataDate + DataTime >= " & SQLDateTime(StartDateTime, True) & " and DataDate + DataTime <= " & SQLDateTime(EndDateTime, True) & " and Type = 'ABG' and O2 is not null", dtBloodGases, Nothing)
        ' The therapy query sorts newest first, so row 0 is the setting in force at the gas and
        ' row 1 is the one before it. It skips rows with O2Percent 0, which keeps every divisor
        ' non-zero.
        For Each drBloodGases In dtBloodGases.Rows
            'Get the most current O2 at or before the blood gas data datetime
            CreateAndFillDt("select O2Percent, DeliveryMode from InfantO2TherapyRunDetails where  OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " and PatientID = " & SQLInt(InfantID) & " and DataDate + DataTime <= " & SQLStr(drBloodGases.Item("DataDateTime")) & " and Revised = 0  and (O2Percent <> 0 OR O2Percent IS NULL) order by DataDate + DataTime desc", dtO2Therapy, Nothing)
            Dim drO2TherapyDetails As DataRow = Nothing

            'This is based on the O2PercentCalc code in flowsheet
            If dtO2Therapy.Rows.Count > 0 Then
                drO2TherapyDetails = dtO2Therapy.Rows(0)
                ' A discontinued setting, or no setting at all, means room air, so the divisor is
                ' 21; an O2 of 63 gives 3.
                If DbStr(drO2TherapyDetails.Item("deliverymode")) = "Discontinued" Then
                    decPaFiRatio = DbDec(drBloodGases.Item("O2")) / 21
                Else
                    ' A DCO2 row supplies no percentage of its own, so the percentage comes from
                    ' the row before it; with no earlier row the ratio is -1.
                    If DbStr(drO2TherapyDetails.Item("deliverymode")) = "DCO2" Then
                        'This is a DCO2 so need to get the O2Percent from the prior row
                        If dtO2Therapy.Rows.Count < 2 Then
                            decPaFiRatio = -1
                        Else
                            drO2TherapyDetails = dtO2Therapy.Rows(1)
                            If Not IsDBNull(drO2TherapyDetails.Item("O2Percent")) Then
                                decPaFiRatio = DbDec(drBloodGases.Item("O2")) / DbDec(drO2TherapyDetails.Item("O2Percent"))
                            Else
                                decPaFiRatio = -1
                            End If
                        End If
                    Else
                        If Not IsDBNull(drO2TherapyDetails.Item("O2Percent")) Then
                            ' For example, O2 60 with O2Percent 40 gives 1.5.
                            decPaFiRatio = DbDec(drBloodGases.Item("O2")) / DbDec(drO2TherapyDetails.Item("O2Percent"))
                        Else
                            decPaFiRatio = -1
                        End If
                    End If
                End If
            Else
                decPaFiRatio = DbDec(drBloodGases.Item("O2")) / 21
            End If
            ' A -1 from the first gas is replaced by the next computed ratio, because the running
            ' lowest is still -1; later -1 values never replace a real ratio.
            If PaFiRatioLowest = -1 Then
                PaFiRatioLowest = decPaFiRatio
            Else
                If decPaFiRatio <> -1 AndAlso decPaFiRatio < PaFiRatioLowest Then
                    PaFiRatioLowest = decPaFiRatio
                End If
            End If
        Next
        Return PaFiRatioLowest
    End Function

    ''' <summary>
    ''' Removes parentheses from a code list such as "(1,2)", giving "1,2", and passes it to
    ''' GetExternalIDsFromCodesList for the TempEnv codes. The final argument is False for "=" and
    ''' True for any other operator.
    ''' </summary>
    Public Function EnvironmentDisplayValues(ByVal ValuesString As String, ByVal RuleOperator As String) As String
        'This function flags the Environment rules codeclassifiers as Display values
        Dim codeString As String = ValuesString
        codeString = codeString.Replace("(", "").Replace(")", "")
        If RuleOperator = "=" Then
            Return Flowsheet.NursingFlowsheetCodes.GetExternalIDsFromCodesList("TempEnv", codeString, False)
        Else 'IN NOT IN
            Return Flowsheet.NursingFlowsheetCodes.GetExternalIDsFromCodesList("TempEnv", codeString, True)
        End If
    End Function

    ''' <summary>
    '''   Converts a table.field string into the datatable, datafield, and returns
    '''   the data type of the datafield.
    ''' </summary>
    ''' <param name="TableField">Combined table and field string.
    '''   Example: DataExtractDataPoints.ListOrder</param>
    ''' <returns>Data types recognized by the Garvefen ICL GenericADO. 
    '''   Example: Integer</returns>
    Function DetermineFieldType(ByVal TableField As String) As String
        ' Only the first two dot-separated parts are used. "DataExtractDataPoints.ListOrder" gives
        ' table DataExtractDataPoints and field ListOrder, and text without a dot fails with an
        ' index error.
        Dim myInfo() As String = TableField.Split(".")
        Dim MyTable As String = myInfo(0)
        Dim MyField As String = myInfo(1)

        ' The result is the column's DATA_TYPE from INFORMATION_SCHEMA.COLUMNS as returned by
        ' ExecScalar, matched on table and column name only.
        Return ExecScalar("Select DATA_TYPE From INFORMATION_SCHEMA.COLUMNS " & _
                                "Where TABLE_NAME = " & SQLStr(MyTable) & " AND COLUMN_NAME = " & SQLStr(MyField), Nothing, False)
    End Function


    Sub StartBreakGlass(ByVal Reason As String)
        ' The flag is set before the log insert, so the privilege is on even if the insert fails.
        ' Activity code 15 records the reason together with the workstation name from the
        ' COMPUTERNAME environment variable.
        CurrentUser.BreakGlassEnabled = True
        ExecNonQuery("Insert into SystemUserActivityLog (userid, activitydatetime, usersystemactivity, usersystemactivitycode, computername) " & _
                     "values(" & SQLStr(CurrentUser.MedicalStaffID) & ", '" & SQLServerDateTime() & "', " & SQLStr("BreakGlass Privileges Initiated: " & Reason) & ",15," & SQLStr(Environ("computerName")) & ")", "")
    End Sub

    Sub EndBreakGlass()
        ' Clears the flag and logs activity code 16; unlike the start entry, no computer name is
        ' recorded.
        CurrentUser.BreakGlassEnabled = False
        ExecNonQuery("Insert into SystemUserActivityLog (userid, activitydatetime, usersystemactivity, usersystemactivitycode) values(" & SQLStr(CurrentUser.MedicalStaffID) & ", " & SQLDateTime(SQLServerDateTime, True) & ", " & SQLStr("BreakGlass Privileges Ended") & ", " & SQLInt(16) & ")", "")
    End Sub
End Module
End Namespace
