Imports System.Data
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' The shipped schema against what the code reads and writes: the columns the screens and
''' reports name, with the types they give them, and a column description for every number a screen
''' binds through CtlStrategyNumericTextBox.
''' </summary>
Public Class SchemaTests

    ''' <summary>
    ''' Every shortfall goes into one list that is asserted empty only at the end, so a single run
    ''' reports all absent columns, wrong column types and missing column descriptions together
    ''' instead of stopping at the first one.
    ''' </summary>
    <Fact>
    Public Sub SchemaHoldsWhatTheCodeReadsAndWrites()
        ' err is passed to CnCreateAndOpen and also used as the assertion message, so a failed
        ' connection shows its reason in the test output.
        Dim err As String = ""
        Assert.True(ICLADO.CnCreateAndOpen(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x",
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")), True, err), err)
        NNMConfig.ClearCachedConfiguration()
        ' The column-description lookups further down run with admin as the current user.
        NNMGlobals.CurrentUser = New NNMUser("admin")

        ' Table: the columns the code names on it, each with the type the code gives it (Nothing: any).
        Dim columns As New Dictionary(Of String, String) From {
            {"PhysicalExam", "Skin:String"},
            {"FamilyHealthHistory", "ProblemResolved:DateTime"},
            {"Tasks", "ReminderIDFullfilled"}, {"Immunizations2", "ReminderIDFullfilled"}, {"InfantMedications", "ReminderIDFullfilled"},
            {"HearingTest", "ReminderIDGenerated,ReminderIDFullfilled,UpdatedBy,LeftEar,RightEar,LeftEarOtherFindings,RightEarOtherFindings"},
            {"Specialties", "DeleteNotAllowed,InactiveNotAllowed"},
            {"PatientNotes", "FullName"},
            {"ProgressNoteLines", "PatientNoteID,LineText,LineLevel,UpdatedOn,FontStyle,FontSize"},
            {"InterfaceOutboundDocuments", "DocumentTypeInternal"},
            {"AuditTrailReportRecords", "MyKey,TableName,tableKey,TableKeyLiterals,updateDateTime,UpdateUser,Workstation,UpdateType,PatientName,AuditTrailKey,GrouperID,ListChanges,ReportUserID"},
            {"InterfaceOutboundRecipients", "TransID,Recipient,DataType,Condition,Active,HospitalID,SendItems"},
            {"InterfaceOutboundImmunizations", "ImmTransID,TransID,Recipient,TransStatus,MessageControlID,LastTransmittedDateTime,TransmitErrorMessage"},
            {"InterfaceOutboundProblems", "ProbTransID,TransID,Recipient,TransStatus,MessageControlID,LastTransmittedDateTime,TransmitErrorMessage"},
            {"LocationsHistory", "UpdatedBy,UpdatedOn"},
            {"PregnancyDeliveryStatistics", "OrgID"}, {"Fetuses", "PregnancyID,GenderCodeID"},
            {"PregnancyMotherDemog", "OrgID,MotherInsideCity,MotherPager"},
            {"PregnancyComments", "BirthHistoryComments"},
            {"Pregnancies", "AssignedEDCBasedOn:String"},
            {"InfantReferrals", "TimeDuration:Int32"},
            {"DischargePlanMinutes", "MinutesText,UpdatedBy,UpdatedOn"},
            {"ListMedicalStaffWithSpecialties", "MedicalStaffID,Name,SpecialtyID,StaffTypeID"},
            {"ListInfantReferrals", "DrAddressLine1,DrCity,DrPhone,LTAddressLine1,LTDirectionsTo,LTPhone"},
            {"ListInfantDischargeDetail", "OtherAgencyName,LongTermProviderName,HospitalName,DeptName"},
            {"NewBallard", "Posture,SquareWindow,ArmRecoil,PoplitealAngle,ScarfSign,HeelToEar,Skin,Lanugo,PlantarSurface,Breast,EyeEar,GenitalsMale,GenitalsFemale,Score"},
            {"CBC", "WBC,Hgb,Hct,Pit,ReticAbs,ReticCorrected"},
            {"EventFlowsheetReportRecords", "OrgID,PatientID,EventFlowsheetID,EventDescription,EventStartDate,EventStartTime,DataDateTime,LineText,CreatedByUserID"},
            {"SpinalFluidCultureResults", "SpinalFluidCultureResultsID"}}
        ' Entries take three shapes: "Table.Column" when absent, "Table.Column as ActualType" when
        ' the type differs, and "column description Table.Column".
        Dim missing As New List(Of String)
        For Each kv In columns
            Dim dt As DataTable = Nothing
            ' The WHERE 1 = 0 filter returns no rows but still fills the DataTable's columns and
            ' types, so the schema is read without fetching data; a table that does not exist
            ' fails here with the table name as the message.
            Assert.True(ICLADO.CreateAndFillDt("SELECT * FROM " & kv.Key & " WHERE 1 = 0", dt), kv.Key)
            For Each col As String In kv.Value.Split(","c)
                ' "Skin:String" splits into {"Skin", "String"}, so both existence and type are
                ' checked. "ReminderIDFullfilled" gives one part, so only existence is checked.
                Dim parts() As String = col.Split(":"c)
                If Not dt.Columns.Contains(parts(0)) Then
                    missing.Add(kv.Key & "." & parts(0))
                ElseIf parts.Length > 1 AndAlso dt.Columns(parts(0)).DataType.Name <> parts(1) Then
                    ' Types are compared by DataType.Name, the short .NET name such as "Int32" or
                    ' "DateTime", so a spec written as "System.Int32" would never match.
                    missing.Add(kv.Key & "." & parts(0) & " as " & dt.Columns(parts(0)).DataType.Name)
                End If
            Next
        Next

        ' The pickers show the doctor's name, not the specialty's.
        Dim staff As DataTable = Nothing
        ' Row 0 is read without a count check, so the query must return a row for admin; an empty
        ' result throws rather than landing in missing.
        Assert.True(ICLADO.CreateAndFillDt("SELECT Name FROM ListMedicalStaffWithSpecialties WHERE MedicalStaffID = 'admin'", staff))
        Assert.StartsWith("Administrator", GenericADO.DbStr(staff.Rows(0)("Name")))

        ' Numbers the screens bind: a column description with its Type and decimal places each.
        ColumnDescriptions.descriptionsModelset = Nothing
        For Each field As String In {"Reminders.RemindHoursBefore", "BloodDraw.BloodTaken", "Immunizations2.Amount", "InfantReferrals.TimeDuration",
                                     "Pregnancies.Pregnancies", "PregnancyDeliveryStatistics.MotherAge", "PregnancyMotherDemog.MotherYearsOfEducation",
                                     "InfantLiveBirths.HeadCirc", "InfantLiveBirths.ApgarScore1Min", "Lipids.CaloriesPerMl"}
            ' Each entry is "Table.Column", split on its dot; only the first two pieces are used.
            Dim cd As mdlColumnDescriptions = ColumnDescriptions.GetColumnDescription(field.Split("."c)(0), field.Split("."c)(1))
            ' OrElse short-circuits, so FieldIsNull is never called on a description that was not
            ' found.
            If cd Is Nothing OrElse cd.FieldIsNull("NumDecimalPlaces") OrElse cd.FieldIsNull("Type") Then
                missing.Add("column description " & field)
            Else
                ' Unlike the other checks, a wrong Type fails the test at once, before the
                ' collected list is reported.
                Assert.Equal(modFlowsheetEnums.GridColumnType.Number, cd.Type)
            End If
        Next
        ' On failure the assertion shows the whole list, so every schema gap found above appears
        ' together.
        Assert.Empty(missing)
    End Sub

End Class
