Imports System.Data.SqlClient
Imports Garvefen.GenericADO
Imports Garvefen.cdaModule
Imports Garvefen.cdaModule.CDASections

' Example caller of the CDA module: the programs that built CDA documents with it are not in this repository. It does
' their part for one infant and no more: reads the infant (Infants, InfantLiveBirths), the author (MedicalStaff), the
' custodian (the infant's hospital) and the infant's problems (InfantProblems, ProblemCodes) from the database, builds
' the document with CDADocument and its Problems section, writes the XML to a file and prints the module's error
' messages (CDADocument.errorMsgs).
' Usage: CdaExample <server> <database> <password> <patient id> [author's MedicalStaffID, default admin] [XML file]
Module Program

    ' The example's identifiers are rooted in HL7's example OID; a site uses its own.
    Private Const IdRoot As String = "2.16.840.1.113883.19.5"

    Function Main(args As String()) As Integer
        If args.Length < 4 Then
            Console.WriteLine("Usage: CdaExample <server> <database> <password> <patient id> [author's MedicalStaffID] [XML file]")
            Return 2
        End If
        Dim patientID As Integer = CInt(args(3))
        Dim author As String = If(args.Length > 4, args(4), "admin")
        Dim file As String = IO.Path.GetFullPath(If(args.Length > 5, args(5), "infant-" & patientID & ".xml"))

        Using cn As New SqlConnection(BuildConnectionStringSQL(args(0), args(1), "garvefenuser", args(2)))
            cn.Open()
            Dim infant = ReadRows(cn, "SELECT i.OrgID, i.MedicalRecordNumber, i.FirstName, i.LastName, i.GenderCodeID, b.Birthdate, b.BirthTime FROM Infants i LEFT JOIN InfantLiveBirths b ON b.PatientID = i.PatientID WHERE i.PatientID = @id", patientID).FirstOrDefault()
            If infant Is Nothing Then
                Console.WriteLine("No infant with PatientID " & patientID)
                Return 1
            End If
            Dim staff = ReadRows(cn, "SELECT FirstName, LastName, AddressLine1, AddressLine2, City, StateID, Zip5, WorkPhone FROM MedicalStaff WHERE MedicalStaffID = @id", author).FirstOrDefault()
            Dim hospital = ReadRows(cn, "SELECT Name FROM Hospitals WHERE HospitalID = @id", infant("OrgID")).FirstOrDefault()

            Dim doc As New CDADocument
            doc.SetDocumentID(Guid.NewGuid.ToString, IdRoot)
            doc.SetDocumentType("34133-9", "Summarization of Episode Note")
            doc.DocumentCreationTime = Now
            doc.DocumentConfidentialityCode = "N"
            doc.AddPatientAsRecordTarget(DbStr(infant("MedicalRecordNumber")), IdRoot, DbStr(infant("FirstName")), DbStr(infant("LastName")), DbDate(infant("Birthdate")), DbStr(infant("BirthTime")),
                                         If(DbStr(infant("GenderCodeID")) = "F", CDAEnumerations.AdministrativeGenderCode.female, If(DbStr(infant("GenderCodeID")) = "M", CDAEnumerations.AdministrativeGenderCode.male, CDAEnumerations.AdministrativeGenderCode.notSpecified)))
            If staff IsNot Nothing Then doc.AddDocumentAuthor(author, IdRoot, DbStr(staff("FirstName")), DbStr(staff("LastName")), "", DbStr(staff("AddressLine1")), DbStr(staff("AddressLine2")), DbStr(staff("City")), DbStr(staff("StateID")), DbStr(staff("Zip5")), DbStr(staff("WorkPhone")))
            doc.SetDocumentCustodian(DbStr(infant("OrgID")), IdRoot, If(hospital Is Nothing, "", DbStr(hospital("Name"))))

            Dim problems As New Problems
            For Each row In ReadRows(cn, "SELECT p.InfantProblemID, p.DateIdentified, c.SNOMED, c.Description FROM InfantProblems p JOIN ProblemCodes c ON c.ProblemCodeID = p.ProblemCodeID WHERE p.PatientID = @id", patientID)
                Dim problem As New CDAProblemObs With {.ProblemID = DbStr(row("InfantProblemID")), .ProblemCode = DbStr(row("SNOMED")), .ProblemCodeSystem = "2.16.840.1.113883.6.96", .ProblemDescription = DbStr(row("Description"))}
                problem.StartTime.DateValue = DbDate(row("DateIdentified"))
                problems.ProblemCollection.Add(problem)
            Next
            If problems.ProblemCollection.Count = 0 Then problems.SetNoneKnown()
            problems.Validate(doc)
            problems.BuildSectionAndAddToDocument(doc)

            doc.GenerateDocument()
            doc.xmlDoc.Save(file)
            Console.WriteLine("CDA document of infant " & patientID & ": " & file)
            For Each msg In If(doc.errorMsgs, New String() {})
                Console.WriteLine("CDA message: " & msg)
            Next
        End Using
        Return 0
    End Function

    ''' <summary>The rows of a query taking one parameter, @id.</summary>
    Private Function ReadRows(cn As SqlConnection, sql As String, id As Object) As List(Of DataRow)
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(sql, cn)
            da.SelectCommand.Parameters.AddWithValue("@id", id)
            da.Fill(dt)
        End Using
        Return dt.Rows.Cast(Of DataRow).ToList()
    End Function

End Module
