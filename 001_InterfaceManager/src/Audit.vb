' Keeps an encrypted audit log for each day on disk, plus an encrypted table of contents (TOC)
' that lists every daily file in ascending date order. Writers go through AddLogEntry, which makes
' sure the TOC exists and registers today's file in it. It then decrypts the day file, appends one
' fixed-width line and re-encrypts the whole file. ValidateTOC cross-checks the TOC against the
' folder listing, and ReadAuditLog joins the days in a date range. Every file is opened with no
' sharing, each write truncates and replaces the whole file, and the entry points show a message
' box and end the process on corruption or I/O failure.
Imports Garvefen
Imports System.Text
Imports System.IO

Public Class Audit
    ' NOTE: These strings cannot be changed. Doing so will make previous
    ' audit logs incompatible, as they are in the form of filenames.
    Private Const AuditFolder As String = "dxr/"
    ''' <summary>
    ''' Every daily file name is exactly this long (a weekday letter plus two five-character
    ''' groups), and the TOC is these names joined with no separator, so every TOC offset moves in
    ''' steps of this value.
    ''' </summary>
    Private Const LogFileNameStringLength As Integer = 11
    ''' <summary>
    ''' Fills out the fixed-width columns built by PadOrTruncate and PadOrEllipsify.
    ''' </summary>
    Private Const PadChar As Char = " "c

    'properties for object log entry
    Friend Const ObjInterfaceManager = "Interface Manager"
    Friend Const ObjHospital = "Hospital"
    Friend Const ObjService = "Service"
    Friend Const ObjReceiver = "Receiver"

    Private Shared Function GetAuditLogFolder() As String
        ' Resolved from the application's base directory, so the log location follows the
        ' executable rather than the working directory.
        Return System.AppDomain.CurrentDomain.BaseDirectory & AuditFolder
    End Function

    Private Shared Function GetTOCPath() As String
        ' The TOC sits in the same folder as the daily logs, under a fixed name of the same
        ' eleven-character length.
        Return GetAuditLogFolder() & "v03x692x015"
    End Function

    Friend Class AuditFileException
        Inherits Exception

        ''' <summary>
        ''' Holds the path that failed to open, alongside the message built from it.
        ''' </summary>
        Public FileName As String

        Public Sub New(ByVal TFileName As String, ByVal Err As String)
            MyBase.New("Audit file error on " & TFileName & "." & vbNewLine & Err)

            FileName = TFileName
        End Sub
    End Class

    Friend Class AuditCorruptedException
        Inherits Exception

        Public Sub New()
            MyBase.New("Audit Corruption")
        End Sub
    End Class

    ''' <summary>
    ''' FileShare.None gives the caller an exclusive handle, so a second opener (another instance or
    ''' an overlapping call) fails with AuditFileException rather than interleaving writes.
    ''' </summary>
    Private Shared Function OpenAuditFile(ByVal path As String, ByVal mode As FileMode, ByVal access As FileAccess) As FileStream
        Try
            Return New FileStream(path, mode, access, FileShare.None)

        Catch ex As Exception
            Throw New AuditFileException(path, ex.Message)
        End Try
    End Function

    Private Shared Sub CreateTOC()
        My.Computer.FileSystem.CreateDirectory(GetAuditLogFolder())
        ' An existing TOC is left alone, so this is cheap to call before every log entry.
        If New FileInfo(GetTOCPath()).Exists Then Return
        Dim Fs = OpenAuditFile(GetTOCPath(), FileMode.CreateNew, FileAccess.Write)
        ' A new TOC starts with one sentinel entry, the name for Date.MinValue. CreateDailyLog's
        ' backward scan always finds it earlier than any real day, and the readers skip it by
        ' starting at offset 11.
        WriteEncryptedFile(Fs, GetFilenameForDay(Date.MinValue))
        Fs.Close()
    End Sub

    ''' <summary>
    ''' Builds the eleven-character name: a letter picked by DayOfWeek, then the four-digit day of
    ''' year with an x after its second digit, then the four-digit year with an x after its first
    ''' digit. Day 45 of year 1 gives "00x45" then "0x001" after the letter.
    ''' </summary>
    Private Shared Function GetFilenameForDay(ByVal dt As Date) As String
        Dim FNameArr() As String = {"p", "b", "q", "n", "v", "g", "r"}
        Dim Ret As String = FNameArr(dt.DayOfWeek)
        Ret = Ret & dt.DayOfYear.ToString("0000").Insert(2, "x")
        Ret = Ret & dt.Year.ToString("0000").Insert(1, "x")
        Return Ret
    End Function

    ''' <summary>
    ''' Reverses GetFilenameForDay and ignores the weekday letter. DDD takes the digits around the
    ''' first "x" (the day of year) and YYYY those around the second (the year). For "b00x010x001"
    ''' both are "0001", giving Date.MinValue.
    ''' </summary>
    Private Shared Function GetDayFromFilename(ByVal filename As String) As Date
        ' These Substring calls sit outside the Try, so a name shorter than eleven characters
        ' raises ArgumentOutOfRangeException instead of returning MinValue; ValidateTOC checks the
        ' length first.
        Dim DDD As String = filename.Substring(1, 2) & filename.Substring(4, 2)
        Dim YYYY As String = filename.Substring(6, 1) & filename.Substring(8, 3)

        Try
            Dim YYYYo As Integer = Integer.Parse(YYYY)
            Dim ComputeDate As New Date(YYYYo, 1, 1)
            ComputeDate = ComputeDate.AddDays(Integer.Parse(DDD) - 1)

            ' Catches a day number past the year's end: day 366 in a non-leap year rolls into the
            ' next January and is reported as MinValue.
            If ComputeDate.Year <> YYYYo Then Return Date.MinValue

            Return ComputeDate
        Catch ex As Exception
            ' Non-numeric digits or an unrepresentable year also give MinValue, which ValidateTOC
            ' treats as not a log name.
            Return Date.MinValue
        End Try
    End Function

    Private Shared Function GetPathForDay(ByVal dt As Date) As String
        Return GetAuditLogFolder() & GetFilenameForDay(dt)
    End Function

    Private Shared Function ReadEncryptedFile(ByVal Fs As FileStream) As String
        Try
            Dim CryptoEngine As New Crypto("")
            ' Reading starts at the stream's current position, which is the start for a freshly
            ' opened stream. Any failure here, including decryption, is reported as
            ' AuditCorruptedException.
            Dim Length As Integer = CInt(Fs.Length)

            If Length > 0 Then
                Dim Buffer = (New BinaryReader(Fs)).ReadBytes(Length)
                Return Encoding.ASCII.GetString(CryptoEngine.DecryptStream(New MemoryStream(Buffer)).ToArray())
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw New AuditCorruptedException
        End Try
    End Function

    Private Shared Sub WriteEncryptedFile(ByVal Fs As FileStream, ByVal Data As String)
        Dim CryptoEngine As New Crypto("")
        Dim Buffer As Byte()

        ' Encoding.ASCII turns any non-ASCII character, such as one in a user or hospital name,
        ' into "?", so that text does not survive the round trip.
        Buffer = CryptoEngine.EncryptStream(New MemoryStream(Encoding.ASCII.GetBytes(Data))).ToArray()
        ' Truncating first matters for streams opened ReadWrite: a new ciphertext shorter than the
        ' old one would otherwise leave stale trailing bytes that break the next decryption.
        Fs.Seek(0, SeekOrigin.Begin)
        Fs.SetLength(0)

        Dim br As New BinaryWriter(Fs)
        br.Write(Buffer)
        br.Flush()
    End Sub

    ''' <summary>
    ''' Registers dt's file in the TOC and creates that file with its own name as an
    ''' eleven-character header. The TOC stream stays exclusively open from the read to the rewrite,
    ''' so the check and the insert cannot interleave with another writer.
    ''' </summary>
    Private Shared Sub CreateDailyLog(ByVal dt As Date)
        Dim DayCode As String = GetFilenameForDay(dt)
        Dim Path As String = GetPathForDay(dt)

        'Load TOC
        Dim TSTM As FileStream = OpenAuditFile(GetTOCPath(), FileMode.Open, FileAccess.ReadWrite)
        Dim TOC As String = ReadEncryptedFile(TSTM)

        'See if we have to input it to the TOC.
        Dim HasIt As Boolean = False
        Dim InpLoc As Integer = -1
        Dim I As Integer

        ' Scans entries from last to first; since the TOC is kept in ascending order, the first
        ' entry earlier than dt marks the insert point just after it. With sentinel, A (day 10), B
        ' (day 12) and dt at day 11, offset 22 (B) is skipped, and offset 11 (A) is earlier, so
        ' InpLoc = 22.
        For I = TOC.Length - LogFileNameStringLength To 0 Step -LogFileNameStringLength
            Dim Cmp As String = TOC.Substring(I, LogFileNameStringLength)

            If Cmp = DayCode Then
                'We have gotten here already or the TOC is SERIOUSLY corrupt
                HasIt = True
                Exit For
            ElseIf dt > GetDayFromFilename(Cmp) Then
                'We've reached the point where we should be putting it.
                InpLoc = I + LogFileNameStringLength
                Exit For
            End If
        Next

        'See if we have to create the file. If HasIt=True, the file must exist, so don't create.
        If HasIt <> New FileInfo(Path).Exists Then
            'Our table of contents is corrupt
            Throw New AuditCorruptedException
        ElseIf Not HasIt Then
            'We have to create the file and add it to the TOC. We can do both now (Perhaps we already have).
            Dim CFS As FileStream = OpenAuditFile(Path, FileMode.CreateNew, FileAccess.Write)
            WriteEncryptedFile(CFS, DayCode)
            CFS.Close()

            'Write the entry into the TOC.
            TOC = TOC.Insert(InpLoc, DayCode)
            WriteEncryptedFile(TSTM, TOC)
        End If

        TSTM.Close()
    End Sub

    Private Shared Sub ValidateDailyLog(ByVal log As String, ByVal DayCode As String)
        ' Each daily file begins with its own name, so a file whose contents were swapped or
        ' replaced fails this check.
        If log.Substring(0, LogFileNameStringLength) <> DayCode Then Throw New AuditCorruptedException
    End Sub

    ''' <summary>
    ''' Each TOC entry after the sentinel must match a file in the folder, and any file whose name
    ''' parses as a log day must appear in the TOC.
    ''' </summary>
    Friend Shared Sub ValidateTOC()
        Dim Fs As FileStream = Nothing

        Try
            Fs = OpenAuditFile(GetTOCPath(), FileMode.Open, FileAccess.ReadWrite)
            Dim TOC As String = ReadEncryptedFile(Fs)

            'Get a list of files.
            Dim Files() As String = Directory.GetFiles(GetAuditLogFolder())

            For I As Integer = 0 To Files.Length - 1
                Files(I) = Path.GetFileName(Files(I))
            Next

            'Read through the table of contents.
            For I As Integer = LogFileNameStringLength To TOC.Length - LogFileNameStringLength Step LogFileNameStringLength
                Dim DayCode As String = TOC.Substring(I, LogFileNameStringLength)
                Dim Found As Boolean = False

                'Seek through the files...
                For J As Integer = 0 To Files.Length - 1
                    If Files(J) = DayCode Then
                        ' Blanking a matched name means a name listed twice in the TOC finds no
                        ' file the second time and is reported as corruption.
                        Files(J) = ""
                        Found = True
                        Exit For
                    End If
                Next

                If Not Found Then Throw New AuditCorruptedException
            Next

            'Read through remaining files, which should be empty. If not, we have a serious error.
            For I As Integer = 0 To Files.Length - 1
                ' Nothing for a Date is Date.MinValue, so files that are not eleven characters
                ' long or do not parse as a day name are ignored.
                If Files(I).Length = LogFileNameStringLength AndAlso GetDayFromFilename(Files(I)) <> Nothing Then
                    Fs.Close()
                    Throw New AuditCorruptedException
                End If

            Next

        Catch ex1 As AuditCorruptedException
            ' End stops the whole process right after the message.
            MsgBox("Your audit files are corrupted! Please contact Garvefen support.", MsgBoxStyle.Critical, "Error")
            End
        Catch ex2 As AuditFileException
            MsgBox("Could not read the audit file. Please contact Garvefen support.", MsgBoxStyle.Critical, "Error")
            End
        Finally
            If Not Fs Is Nothing Then Fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Gives exactly ToLength characters: "Edit" at 14 gains ten spaces, and a longer action loses
    ''' its tail.
    ''' </summary>
    Private Shared Function PadOrTruncate(ByVal Str As String, ByVal ToLength As Integer) As String
        If Str.Length > ToLength Then
            Return Str.Substring(0, ToLength)
        Else
            Return Str.PadRight(ToLength, PadChar)
        End If
    End Function

    ''' <summary>
    ''' For ToLength larger than NumDots + PostDots the result is exactly ToLength long. A
    ''' 15-character user name with 12, 2, 5 keeps its first 5 characters, adds "..", then its last
    ''' 5.
    ''' </summary>
    Private Shared Function PadOrEllipsify(ByVal Str As String, ByVal ToLength As Integer, _
                                 ByVal NumDots As Integer, ByVal PostDots As Integer) As String
        Dim Ret As String

        If Str.Length > ToLength Then
            Ret = Str.Substring(0, ToLength - NumDots - PostDots)

            For A As Integer = 0 To NumDots - 1
                Ret = Ret & "."
            Next

            Ret = Ret & Str.Substring(Str.Length - PostDots, PostDots)
            Return Ret
        Else
            Return Str.PadRight(ToLength, PadChar)
        End If
    End Function

    '1 - Action Only
    Friend Shared Sub AddLogEntry(ByVal Hospital As String, ByVal Obj As String, ByVal Action As String)
        PrivateAddLogEntry(Hospital, Obj, Action, "")
    End Sub

    '5 - Log  
    Friend Shared Sub AddLogEntry(ByVal Hospital As String, ByVal Obj As String, ByVal Action As String, ByVal Field As String, ByVal OldVal As String, ByVal NewVal As String)
        ' Field, old and new values are wrapped as Field:|old|new| so they stay separable inside
        ' the variable-width last column.
        PrivateAddLogEntry(Hospital, Obj, Action, Field & ":|" & OldVal & "|" & NewVal & "|")
    End Sub

    Private Shared Sub PrivateAddLogEntry(ByVal Hospital As String, ByVal Obj As String, ByVal Action As String, _
                                          ByVal data As String)
        Try
            ' The day is read once, so the file that is created, opened and validated is the same
            ' one even if midnight passes during the call.
            Dim LogDay As Date = Date.Today
            ' Must run before CreateDailyLog, which opens the TOC with FileMode.Open.
            CreateTOC()
            CreateDailyLog(LogDay)
            Dim Fs As FileStream = OpenAuditFile(GetPathForDay(LogDay), FileMode.Open, FileAccess.ReadWrite)
            Dim Log As String = ReadEncryptedFile(Fs)
            ValidateDailyLog(Log, GetFilenameForDay(LogDay))

            ' Columns are a 17-character timestamp, a 12-character user, a 30-character hospital,
            ' a 40-character object and a 14-character action, each followed by "___". Only the
            ' data column varies in width.
            Log = Log & Date.Now.ToString("MM/dd/yy HH:mm:ss") & "___"
            Log = Log & PadOrEllipsify(Environment.UserName, 12, 2, 5) & "___"
            Log = Log & PadOrEllipsify(Hospital, 30, 3, 5) & "___"
            Log = Log & PadOrEllipsify(Obj, 40, 3, 10) & "___"
            Log = Log & PadOrTruncate(Action, 14) & "___"
            Log = Log & data & vbNewLine

            Fs.Seek(0, SeekOrigin.Begin)
            Fs.SetLength(0)
            WriteEncryptedFile(Fs, Log)

            Fs.Close()
        Catch ex1 As AuditFileException
            ' End stops the process, so callers never see this method fail.
            MsgBox("Could not write to the audit file. Interface Manager will now close. Your changes were not saved.", MsgBoxStyle.Critical, "Error")
            End
        Catch ex2 As AuditCorruptedException
            MsgBox("Your audit files are corrupted! Your changes were not saved. Please contact Garvefen support.", MsgBoxStyle.Critical, "Error")
            End
        End Try
    End Sub

    Private Shared Function ReadAuditLogForDay(ByVal dt As Date) As String
        Dim path As String = GetPathForDay(dt)

        ' A day with no file contributes nothing instead of raising.
        If New FileInfo(path).Exists = False Then
            Return ""
        End If

        Dim Fs As FileStream = OpenAuditFile(path, FileMode.Open, FileAccess.Read)
        Dim Log As String = ReadEncryptedFile(Fs)
        Fs.Close()
        ValidateDailyLog(Log, GetFilenameForDay(dt))

        ' Drops the eleven-character header so that only entry lines reach the caller.
        Return Log.Substring(LogFileNameStringLength)
    End Function

    Friend Shared Function ReadAuditLog(ByVal StartDate As Date, ByVal EndDate As Date) As String
        Dim TOCFS As FileStream = Nothing
        Dim Builder As New System.Text.StringBuilder

        Try
            TOCFS = OpenAuditFile(GetTOCPath(), FileMode.Open, FileAccess.ReadWrite)
            Dim TOC As String = ReadEncryptedFile(TOCFS)

            ' Starting at offset 11 skips the sentinel, and the ascending order of the TOC lets
            ' the loop stop at the first day past EndDate.
            For I As Integer = LogFileNameStringLength To TOC.Length - LogFileNameStringLength Step 1
                Dim WDT As Date = GetDayFromFilename(TOC.Substring(I, LogFileNameStringLength))

                If WDT > EndDate Then
                    'We've ascended past the criteria.
                    Exit For
                End If

                ' Day values are midnights, so a StartDate with a time after midnight excludes its
                ' own day, while an EndDate with a time still includes its day.
                If WDT >= StartDate Then
                    Builder.Append(ReadAuditLogForDay(WDT))
                End If
            Next
        Catch ex1 As AuditCorruptedException
            MsgBox("Your audit files are corrupted! Please contact Garvefen support.", MsgBoxStyle.Critical, "Error")
            End
        Catch ex2 As AuditFileException
            MsgBox("Could not read the audit file. Please contact Garvefen support.", MsgBoxStyle.Critical, "Error")
            End
        Finally
            If TOCFS IsNot Nothing Then TOCFS.Close()
        End Try

        Return Builder.ToString()
    End Function
End Class
