' Builds an XML document holding one infant's flowsheet data for a start-to-end time window and
' returns it as a string. The constructor only stores the infant and the window. Format_Flowsheet
' opens an indented XML writer and writes a Patient header. It then walks the tab definitions,
' opening one element per tab and passing each to a generator chosen by the tab's primary table.
' Each generator queries rows with Revised = 0 inside the window and writes one Entry per row,
' with a DateTime and a Label/Value element for each column that formats to non-empty text.
' FormatColumnForPrint turns a cell into that text by column name and type. The writer and its
' string buffer are shared state: StartOutput must run before any element helper, and EndOutput
' must run before the text is read.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports Garvefen.Flowsheet.GridPrintFunctions
Imports Garvefen.Flowsheet.WithoutOrb.FormattedGrid

#End Region
Namespace NNM
Public Class FlowsheetXMLExport

#Region " Private Properties "

    ''' <summary>
    ''' The two window bounds are written as DataStart/DataEnd and are passed to
    ''' NDDateTime.SQLTimeframe in every generator query, on the DataDate/DataTime columns.
    ''' </summary>
    Private Property FlowsheetStartDateTime As DateTime
    Private Property FlowsheetEndDateTime As DateTime
    Private Property Infant As NNMInfant
    ''' <summary>
    ''' MyXMLwriter and xOut are replaced by StartOutput on each Format_Flowsheet call. Every
    ''' element helper writes through MyXMLwriter, and xOut accumulates the text that is finally
    ''' returned.
    ''' </summary>
    Private Property MyXMLwriter As Xml.XmlTextWriter
    Private Property xOut As IO.StringWriter

#End Region


    ''' <summary>
    ''' No query runs and no output is created here; all work waits until Format_Flowsheet is
    ''' called.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant, ByVal FlowsheetStartDateTime As DateTime, ByVal FlowsheetEndDateTime As DateTime)
        Me.Infant = Infant
        Me.FlowsheetStartDateTime = FlowsheetStartDateTime
        Me.FlowsheetEndDateTime = FlowsheetEndDateTime

    End Sub

    ''' <summary>
    ''' Formats the flowsheet data of the infant as XML.
    ''' </summary>
    ''' <param name="dtTabDefinitions">The tab definitions.</param>
    ''' <param name="gridDefs">The grid column definitions by table name.</param>
    Public Function Format_Flowsheet(ByVal dtTabDefinitions As DataTable, ByVal gridDefs As Dictionary(Of String, DataTable)) As String
        ' Must run before any StartElement or WriteElement, because those helpers use the writer
        ' created here; calling Format_Flowsheet again starts a fresh document rather than
        ' appending.
        StartOutput()
        ' Patient is the root element: every tab element nests inside it, and it is closed by the
        ' EndElement after the tab loop.
        StartElement("Patient")
        WriteElement("MRN", Infant.MedicalRecordNumber)
        WriteElement("AccountNumber", Infant.ActiveAdmission.AccountNumber)
        WriteElement("PatientFullName", Infant.FullName)
        WriteElement("Gender", Infant.GenderName)
        ' BirthDateTime is nullable; when it has no value the BirthDateTime element is left out
        ' entirely instead of being written empty.
        If Infant.BirthDateTime.HasValue Then
            WriteElement("BirthDateTime", Infant.BirthDateTime.Value.ToStrISODateTimeFmt)
        End If
        WriteElement("DataStart", FlowsheetStartDateTime.ToStrISODateTimeFmt)
        WriteElement("DataEnd", FlowsheetEndDateTime.ToStrISODateTimeFmt)
        For Each drTabDefinitions As DataRow In dtTabDefinitions.Rows
            ' The tab caption becomes the element name, with only spaces, slashes and ampersands
            ' turned into underscores; for example "Intake & Output" becomes "Intake___Output"
            ' because each of the three characters " & " is replaced.
            StartElement(CStr(DbStr(drTabDefinitions("Caption"))).Replace(" ", "_").Replace("/", "_").Replace("&", "_"))

            ' The comparison is on the lowercased PrimaryTable, so the dispatch ignores case. Some
            ' branches look up gridDefs by a fixed key and others by PrimaryTable as stored, and
            ' the Dictionary indexer throws KeyNotFoundException when a key is absent.
            Select Case LCase(CStr(DbStr(drTabDefinitions("PrimaryTable"))))
                Case "nrsiventries"
                    GenIVLines(drTabDefinitions, gridDefs("NrsIVEntries"))

                Case "infanto2therapyrundetails"
                    GenO2Lines(drTabDefinitions, gridDefs(DbStr(drTabDefinitions("PrimaryTable"))))

                Case "nrsnursingcares"
                    ' Nursing cares need two definition tables because each care entry also writes
                    ' the wound rows linked to it.
                    GenNursingCareLines(drTabDefinitions, gridDefs("NrsNursingCares"), gridDefs("NrsWounds"))

                Case "nrsintakes"
                    GenIntakeLines(drTabDefinitions, gridDefs(DbStr(drTabDefinitions("PrimaryTable"))))

                Case "nrsoutputs"
                    GenTabLines(drTabDefinitions, gridDefs(DbStr(drTabDefinitions("PrimaryTable"))))

                ' A tab whose primary table is "o2view" matches this empty case, so its element is
                ' written with no children.
                Case "o2view"
                Case Else
                    GenTabLines(drTabDefinitions, gridDefs(DbStr(drTabDefinitions("PrimaryTable"))))

            End Select
            ' Closes the tab element opened before the Select, whichever branch ran, so every tab
            ' element is balanced.
            EndElement()

        Next
        EndElement()
        ' Closing the writer flushes its buffered output into xOut; the string is read only after
        ' this so that no text is left in the writer.
        EndOutput()

        Return xOut.ToString()
    End Function

    ''' <summary>
    ''' Generates the fields of a tab from its primary table.
    ''' </summary>
    ''' <param name="drTabDefinitions">The tab definition.</param>
    ''' <param name="dtGridColumnDefinitions">The column definitions of the tab.</param>
    Private Sub GenTabLines(ByVal drTabDefinitions As DataRow, ByVal dtGridColumnDefinitions As DataTable)
        Dim SQLNow As String = CStr(ICLADO.SQLServerDateTime())
        Dim strPrimaryTable As String = ""
        strPrimaryTable = CStr(GenericADO.DbStr(drTabDefinitions("PrimaryTable")))

        ' Selects every column of the tab's primary table for this organisation and patient, keeps
        ' only rows with Revised = 0, and appends the time-window clause built on DataDate and
        ' DataTime. The table name comes straight from the tab definition.
        Dim str As String = "Select " & strPrimaryTable & ".* from  " & strPrimaryTable & " where OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) _
                    & " and Revised = 0" _
                    & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)
        Dim dt As DataTable = Nothing
        ' Entries are written in the order the query returns its rows; an empty result leaves the
        ' tab element with no Entry children.
        Call ICLADO.CreateAndFillDt(str, dt, Nothing)
        For Each drFSData As DataRow In dt.Rows
            'Cause we are outside the plan data we need to start a new element for each entry
            StartElement("Entry")
            ' Date and time are stored in separate columns and are combined into one timestamp;
            ' the same combined value is used for the per-column activity checks below.
            WriteElement("DateTime", GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")).ToStrISODateTimeFmt)
            For Each drGridColumnDefinitions As DataRow In dtGridColumnDefinitions.Rows
                ' For the O2 therapy detail table, a column's activity also depends on the row's
                ' DeliveryMode, so it goes through IsColumnActiveO2Therapy instead of the plain
                ' IsActive check.
                If LCase(strPrimaryTable) = "infanto2therapyrundetails" Then
                    If Not IsColumnActiveO2Therapy(GenericADO.DbStr(drGridColumnDefinitions("ActiveDateHistory")), strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")), GenericADO.DbStr(drFSData("DeliveryMode"))) Then
                        Continue For
                    End If
                Else
                    ' IsActive compares the column's ActiveDateHistory with the entry's timestamp;
                    ' columns it rejects are skipped for this entry only, and the same column may
                    ' still print for other entries.
                    If Not IsActive(GenericADO.DbStr(drGridColumnDefinitions("ActiveDateHistory")), GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime"))) Then Continue For
                End If

                Dim sData As String = FormatColumnForPrint(strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drFSData)
                ' An empty result means the column is one of the excluded bookkeeping columns or
                ' has nothing to print, so no element is written for it. Only populated fields
                ' appear in the XML.
                If sData <> "" Then
                    ' The field element is named by NNMColumnName as stored, and holds the
                    ' PrintLabel as Label and the formatted text as Value.
                    StartElement(GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")))
                    WriteElement("Label", GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")))
                    WriteElement("Value", sData)
                    EndElement()
                End If
            Next
            EndElement()
        Next
    End Sub
    ''' <summary>
    ''' Generates the fields specific to IV - Data derived from 2 tables - IV Table and IV-ID/Components.
    ''' </summary>
    ''' <param name="drTabDefinitions">The tab definition.</param>
    ''' <param name="dtGridColumnDefinitionsIVEntries">The column definitions of the IV entries.</param>
    Private Sub GenIVLines(ByVal drTabDefinitions As DataRow, ByVal dtGridColumnDefinitionsIVEntries As DataTable)
        Dim strPrimaryTable As String = ""
        strPrimaryTable = "NrsIVEntries"
        ' The left join adds the parent IV's ComponentsDescription and IVIDUserAssigned to each
        ' entry row. Both tables are filtered to Revised = 0, and OrgID and PatientID are
        ' qualified with the entries table.
        Dim str As String = "Select " & strPrimaryTable & ".*, NrsIVs.ComponentsDescription, NrsIVs.IVIDUserAssigned " _
                    & " from  " & strPrimaryTable & " left join nrsivs on nrsiventries.nrsivsid = nrsivs.nrsivsid " _
                    & " where nrsiventries.OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " and nrsiventries.PatientID = " & GenericADO.SQLInt(Infant.PatientID) _
                    & " and NrsIVEntries.Revised = 0 AND NrsIVs.Revised = 0 " _
                    & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)


        Dim dt As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(str, dt, Nothing)
        For Each drFSData As DataRow In dt.Rows
            'Cause we are outside the plan data we need to start a new element for each entry
            StartElement("Entry")
            WriteElement("DateTime", GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")).ToStrISODateTimeFmt)
            ' Unlike GenTabLines and GenIntakeLines, IV entries have no per-column activity check:
            ' every defined column is formatted for every entry.
            For Each drGridColumnDefinitions As DataRow In dtGridColumnDefinitionsIVEntries.Rows
                Dim sData As String = FormatColumnForPrint(strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drFSData)
                If sData <> "" Then
                    StartElement(GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")))
                    WriteElement("Label", GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")))
                    WriteElement("Value", sData)
                    EndElement()
                End If
            Next
            ' The two joined IV fields are appended after the configured columns with fixed
            ' labels. Unlike configured columns, they are written even when their values are
            ' empty.
            StartElement("IVIDUserAssigned")
            WriteElement("Label", GenericADO.DbStr("IV ID"))
            WriteElement("Value", GenericADO.DbStr(drFSData("IVIDUserAssigned")))
            EndElement()
            StartElement("ComponentsDescription")
            WriteElement("Label", GenericADO.DbStr("Components Description"))
            WriteElement("Value", GenericADO.DbStr(drFSData("ComponentsDescription")))
            EndElement()
            EndElement()
        Next

    End Sub

    ''' <summary>
    ''' Generates the fields specific to Nursing Cares and Wounds
    ''' </summary>
    ''' <param name="drTabDefinitions">The tab definition.</param>
    ''' <param name="dtGridColumnDefinitionsNursingCares">The column definitions of the nursing cares.</param>
    ''' <param name="dtGridColumnDefinitionsWounds">The column definitions of the wounds.</param>
    Private Sub GenNursingCareLines(ByVal drTabDefinitions As DataRow, ByVal dtGridColumnDefinitionsNursingCares As DataTable, ByVal dtGridColumnDefinitionsWounds As DataTable)
        Dim strPrimaryTable As String = ""
        strPrimaryTable = "NrsNursingCares"
        ' Same query shape as GenTabLines, with the table fixed to NrsNursingCares.
        Dim str As String = "Select " & strPrimaryTable & ".* from  " & strPrimaryTable & " where OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) _
                    & " and Revised = 0" _
                    & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)
        Dim dt As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(str, dt, Nothing)
        For Each drFSData As DataRow In dt.Rows
            'Cause we are outside the plan data we need to start a new element for each entry
            StartElement("Entry")
            WriteElement("DateTime", GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")).ToStrISODateTimeFmt)
            For Each drGridColumnDefinitions As DataRow In dtGridColumnDefinitionsNursingCares.Rows
                Dim sData As String = FormatColumnForPrint(strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drFSData)
                If sData <> "" Then
                    StartElement(GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")))
                    WriteElement("Label", GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")))
                    WriteElement("Value", sData)
                    EndElement()
                End If
            Next
            'Now do the wounds for this entry
            Dim str1 As String = "SELECT * FROM NrsWounds WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND NrsNursingCaresID = " & GenericADO.DbInt(drFSData("NrsNursingCaresID")) & " and Revised = 0"
            Dim dt1 As DataTable = Nothing
            Call ICLADO.CreateAndFillDt(str1, dt1, Nothing)
            For Each drFSWounds As DataRow In dt1.Rows
                ' One Wound element is written per wound row, nested inside the current Entry; a
                ' wound whose columns all format to empty text still gets an empty Wound element.
                StartElement("Wound")
                For Each drGridColumnDefinitionsWounds As DataRow In dtGridColumnDefinitionsWounds.Rows
                    ' Passing the table name "NrsWounds" lets any table-specific rules in
                    ' FormatColumnForPrint apply to wound columns.
                    Dim sData1 As String = FormatColumnForPrint("NrsWounds", GenericADO.DbStr(drGridColumnDefinitionsWounds("NNMColumnName")), drGridColumnDefinitionsWounds, drFSWounds)
                    If sData1 <> "" Then
                        StartElement(GenericADO.DbStr(drGridColumnDefinitionsWounds("NNMColumnName")))
                        WriteElement("Label", GenericADO.DbStr(drGridColumnDefinitionsWounds("PrintLabel")))
                        WriteElement("Value", sData1)
                        EndElement()
                    End If
                Next
                EndElement() 'wound
            Next
            ' Closes the care Entry only after its wounds, so the wounds stay nested inside it.
            EndElement()
        Next
    End Sub

    ''' <summary>
    ''' Generates the fields specific to Intakes.
    ''' </summary>
    ''' <param name="drTabDefinitions">The tab definition.</param>
    ''' <param name="dtGridColumnDefinitions">The column definitions of the intakes.</param>
    Private Sub GenIntakeLines(ByVal drTabDefinitions As DataRow, ByVal dtGridColumnDefinitions As DataTable)
        Dim strPrimaryTable As String = "NrsIntakes"
        ' The left join to MedicalStaff adds the updater's full name as UpdatedByName to each
        ' intake row; rows with no matching staff member are still returned.
        Dim str As String = "Select " & strPrimaryTable & ".*, FullNameFirstMiddleLast as UpdatedByName  from  " & strPrimaryTable _
            & " Left Join MedicalStaff on MedicalStaff.MedicalStaffID = " & strPrimaryTable & ".UpdatedBy " _
            & " where OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) _
            & " and Revised = 0" _
            & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)
        Dim dt As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(str, dt, Nothing)
        For Each drFSData As DataRow In dt.Rows
            'Cause we are outside the plan data we need to start a new element for each entry
            StartElement("Entry")
            WriteElement("DateTime", GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")).ToStrISODateTimeFmt)
            For Each drGridColumnDefinitions As DataRow In dtGridColumnDefinitions.Rows
                ' Intakes use the plain IsActive check on the entry timestamp; there is no
                ' delivery-mode rule here.
                If Not IsActive(GenericADO.DbStr(drGridColumnDefinitions("ActiveDateHistory")), GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime"))) Then Continue For
                Dim sData As String = FormatColumnForPrint(strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")), drGridColumnDefinitions, drFSData)
                If sData <> "" Then
                    StartElement(GenericADO.DbStr(drGridColumnDefinitions("NNMColumnName")))
                    WriteElement("Label", GenericADO.DbStr(drGridColumnDefinitions("PrintLabel")))
                    WriteElement("Value", sData)
                    EndElement()
                End If
            Next
            EndElement()
        Next
    End Sub

    ''' <summary>
    ''' Generates the fields specific to O2 
    ''' </summary>
    ''' <param name="drTabDefinitions">The tab definition.</param>
    ''' <param name="dtGridColumnDefinitions">The column definitions of the O2 therapy.</param>
    Private Sub GenO2Lines(ByVal drTabDefinitions As DataRow, ByVal dtGridColumnDefinitions As DataTable)
        Dim strPrimaryTable As String = ""
        ' The table name is taken from the tab definition, so the query and the activity checks
        ' use it exactly as it is stored there.
        strPrimaryTable = GenericADO.DbStr(drTabDefinitions("PrimaryTable"))
        Dim str As String = "Select " & strPrimaryTable & ".*, FullNameFirstMiddleLast as UpdatedByName  from  " & strPrimaryTable _
            & " Left Join MedicalStaff on MedicalStaff.MedicalStaffID = " & strPrimaryTable & ".UpdatedBy " _
            & " where OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) _
            & " and Revised = 0" _
            & NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)
        Dim dt As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(str, dt, Nothing)
        For Each drFSData As DataRow In dt.Rows
            'Cause we are outside the plan data we need to start a new element for each entry
            StartElement("Entry")
            WriteElement("DateTime", GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")).ToStrISODateTimeFmt)
            ' Because of this check, an entry with a blank mode gets only its DateTime child.
            If GenericADO.DbStr(drFSData("DeliveryMode")) <> "" Then 'Only print out the O2 settings if there is a delivery mode specified
                'Print out the generic O2 columns
                For Each sColName As String In Garvefen.Flowsheet.O2Relationships.StaticO2Columns
                    ' Each static O2 column name is looked up in the definitions by a quoted
                    ' filter, and only the first match is used. Index 0 is read without a count
                    ' check, so a name with no definition row throws IndexOutOfRangeException.
                    Dim drGridColumnDefinitionsDeliveryMode() As DataRow = dtGridColumnDefinitions.Select("NNMColumnName = " & GenericADO.SQLStr(sColName))
                    ' The O2 activity rule takes the column's history, the table, the column name,
                    ' the entry timestamp and the row's delivery mode. A column is printed only
                    ' when that rule accepts all five together.
                    If IsColumnActiveO2Therapy(GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("ActiveDateHistory")), strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")), GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")), GenericADO.DbStr(drFSData("DeliveryMode"))) Then
                        Dim sData As String = FormatColumnForPrint(strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")), drGridColumnDefinitionsDeliveryMode(0), drFSData)
                        If sData <> "" Then
                            StartElement(GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")))
                            WriteElement("Label", GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("PrintLabel")))
                            WriteElement("Value", sData)
                            EndElement()
                        End If
                    End If
                Next
                'Print out the specific columns for the delivery mode selected
                Dim dv As DataView = Garvefen.Flowsheet.O2Relationships.GetFieldsForDeliveryModeAsDataView(GenericADO.DbStr(drFSData("DeliveryMode")))
                For Each vRow As DataRowView In dv
                    Dim drGridColumnDefinitionsDeliveryMode() As DataRow = dtGridColumnDefinitions.Select("NNMColumnName = " & GenericADO.SQLStr(vRow("ColumnName")))
                    If IsColumnActiveO2Therapy(GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("ActiveDateHistory")), strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")), GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")), GenericADO.DbStr(drFSData("DeliveryMode"))) Then
                        Dim sData As String = FormatColumnForPrint(strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")), drGridColumnDefinitionsDeliveryMode(0), drFSData)
                        If sData <> "" Then
                            StartElement(GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")))
                            WriteElement("Label", GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("PrintLabel")))
                            WriteElement("Value", sData)
                            EndElement()
                        End If
                    End If
                Next
                'Print out any RT Specific items
                If LCase(NNMMedStaff.GetStaffType(GenericADO.DbStr(drFSData("UpdatedBy")))) = "rt" OrElse LCase(GenericADO.DbStr(drFSData("UpdatedBy"))) = "garvefen" Then
                    ' The RT column list is keyed by the same delivery mode and goes through the
                    ' same lookup, activity check and empty-value rule as the two lists above.
                    Dim RTdv As DataView = Garvefen.Flowsheet.RTRelationships.GetFieldsForDeliveryModeAsDataView(GenericADO.DbStr(drFSData("DeliveryMode")))
                    For Each vRow As DataRowView In RTdv
                        Dim drGridColumnDefinitionsDeliveryMode() As DataRow = dtGridColumnDefinitions.Select("NNMColumnName = " & GenericADO.SQLStr(vRow("ColumnName")))
                        If IsColumnActiveO2Therapy(GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("ActiveDateHistory")), strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")), GenericADO.DbDateTimeCombine(drFSData("DataDate"), drFSData("DataTime")), GenericADO.DbStr(drFSData("DeliveryMode"))) Then
                            Dim sData As String = FormatColumnForPrint(strPrimaryTable, GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")), drGridColumnDefinitionsDeliveryMode(0), drFSData)
                            If sData <> "" Then
                                StartElement(GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("NNMColumnName")))
                                WriteElement("Label", GenericADO.DbStr(drGridColumnDefinitionsDeliveryMode(0)("PrintLabel")))
                                WriteElement("Value", sData)
                                EndElement()
                            End If
                        End If
                    Next
                End If
            End If
            ' Closes the Entry opened for this row; this runs whether or not a delivery mode was
            ' present.
            EndElement()
        Next
    End Sub

    ''' <summary>
    ''' This just formats the item as it will be printed. 
    ''' </summary>
    ''' <param name="NNMTableName">The table of the data.</param>
    ''' <param name="NNMColumnName">The column of the data.</param>
    ''' <param name="drGridColumnDefinitions">The column definition.</param>
    ''' <param name="drFSData">The data row.</param>
    ''' <returns>The formatted value, or an empty string if nothing is to be printed.</returns>
    Private Function FormatColumnForPrint(ByVal NNMTableName As String, ByVal NNMColumnName As String, ByVal drGridColumnDefinitions As DataRow, ByVal drFSData As DataRow) As String
        Dim sData As String = ""

        ' The first Select works on the lowercased column name. Excluded names return "". For a
        ' code column, an empty value returns "", and a value in the listed table returns its
        ' description. A non-empty value in any other table leaves this Select and is formatted by
        ' the type Select below.
        Select Case LCase(NNMColumnName)
            ' The names are compared in lowercase, so any new name added here must also be written
            ' in lowercase.
            Case "datadate", "datatime", "revised", "revision", "updatedon", "updatedby", "nrsivs_revised", "nrsivs_revision", "nrsivs_updatedon", "nrsivs_updatedby", "nrsnursingcares_updatedon", "nrsnursingcares_updatedby", "nrswounds_updatedon", "nrswounds_updatedby", "nrsnursingcares_datatime", "nrsnursingcares_revised", "nrsnursingcares_revision", "nrswounds_datatime", "nrswounds_revised", "nrswounds_revision", "iventrytotal", "nrsiventries_datadate", "nrsiventries_datatime", "nrsiventries_revised", "nrsiventries_revision", "nrsiventries_updatedon", "nrsiventries_updatedby", "nrsiventries_iventrytotal"
                Return sData 'don't print out any of these.
            Case "bptext"
                ' An empty bptext returns nothing. Otherwise the whole row is passed to
                ' FormatBPTextForPrint, so the printed text can draw on columns other than bptext.
                If DbStr(drFSData(NNMColumnName)) = "" Then
                    Return sData
                Else
                    sData = Garvefen.Flowsheet.NrsVitals.modVitalsFunctions.FormatBPTextForPrint(drFSData)
                    Return sData
                End If
            Case "dietid"
                If DbStr(drFSData(NNMColumnName)) = "" Then
                    Return sData
                ElseIf LCase(NNMTableName) = "nrsintakes" Then
                    sData = Garvefen.Flowsheet.NursingFlowsheetCodes.GetFormulaDescriptionWithCode(GenericADO.DbStr(drFSData("dietid")))
                    Return sData
                End If

            Case "methodid"
                If DbStr(drFSData(NNMColumnName)) = "" Then
                    Return sData
                ElseIf LCase(NNMTableName) = "nrsintakes" Then
                    sData = Garvefen.Flowsheet.NursingFlowsheetCodes.GetFeedingMethodDescriptionWithCode(GenericADO.DbStr(drFSData("methodid")))
                    Return sData
                End If
            Case "o2mode"
                If DbStr(drFSData(NNMColumnName)) = "" Then
                    Return sData
                ElseIf LCase(NNMTableName) = "nrsvitals" Then
                    sData = Garvefen.Flowsheet.O2DeliveryModes.GetDeliveryModeDescriptionWithCode(DbStr(drFSData("o2mode")))
                    Return sData
                End If
            Case "deliverymode"
                If DbStr(drFSData(NNMColumnName)) = "" Then
                    Return sData
                ElseIf LCase(NNMTableName) = "infanto2therapyruns" Or LCase(NNMTableName) = "infanto2therapyrundetails" Then
                    sData = Garvefen.Flowsheet.O2DeliveryModes.GetDeliveryModeDescriptionWithCode(DbStr(drFSData("deliverymode")))
                    Return sData
                End If
        End Select
        ' The column definition's Type selects the formatting. A type not handled here reaches
        ' Case Else and throws, which aborts the whole export because nothing in this class
        ' catches it.
        Select Case DbInt(drGridColumnDefinitions("Type"))
            Case ColumnDataTypes.CHECKBOX
                ' Anything not True prints "No", so checkbox columns always produce text and
                ' always get an element.
                If DbBool(drFSData(NNMColumnName)) = True Then
                    sData = "Yes"
                Else
                    sData = "No"
                End If

            Case ColumnDataTypes.DECIMALNumber
                If Not IsDBNull(drFSData(NNMColumnName)) Then
                    ' This one decimal column is written as its raw string rather than being
                    ' reformatted to five decimal places like the others.
                    If NNMColumnName.ToLower = "nrsivs_continuedfromid" Then
                        sData = DbStr(drFSData(NNMColumnName))
                    Else
                        sData = DbDbl(drFSData(NNMColumnName)).ToStrISODecimalPlaces(5, Nothing, Nothing)
                    End If
                End If
            Case ColumnDataTypes.NumericNumber
                If Not IsDBNull(drFSData(NNMColumnName)) Then
                    'test to see if it has a "vital sign appendage" - that is, it ends in '_bp', '_t', '_hr', '_rr', '_spo2'
                    Dim sVitalSignAppendage As String = ""
                    ' The appendage is the second piece of an underscore split, so "nrsvitals_hr"
                    ' gives "hr" and "a_b_c" gives "b". A name with no underscore is used whole;
                    ' the piece is passed along with the table name to ToStrISODecimalPlaces.
                    If NNMColumnName.Contains("_") Then
                        sVitalSignAppendage = NNMColumnName.Split("_"c)(1)
                    Else
                        sVitalSignAppendage = NNMColumnName
                    End If
                    'Even though this is a field trying to make this identical to numeric field
                    sData = DbDbl(drFSData(NNMColumnName)).ToStrISODecimalPlaces(-1, NNMTableName, sVitalSignAppendage)
                End If

            Case ColumnDataTypes.FormattedDate
                If Not IsDBNull(drFSData(NNMColumnName)) Then
                    sData = DbDate(drFSData(NNMColumnName)).ToStrISODateFmt
                End If

            ' Code columns print from a companion internal-ID column rather than their own value.
            ' "X_Color" reads "X_InternalColor" and "Color" reads "InternalColor", and the ID list
            ' is then turned into entry text.
            Case 3, 4 'MULTICODE, SINGLECODE add in 4 as they are now dropdown lists
                If NNMColumnName.Contains("_") Then
                    sData = Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drFSData(NNMColumnName.Split("_"c)(0) & "_Internal" & NNMColumnName.Split("_"c)(1))))
                Else
                    sData = Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drFSData("Internal" & NNMColumnName)))
                End If

            Case ColumnDataTypes.FreeTextAlphaNumeric
                sData = DbStr(drFSData(NNMColumnName))
            Case ColumnDataTypes.SpecialColumn
                Select Case DirectCast(drGridColumnDefinitions("SpecialType"), GridSpecialColumnType)
                    Case GridSpecialColumnType.ScoreTree
                        ' A ScoreTree value is skipped when its string form is empty. Otherwise it
                        ' is formatted as a number to five places, like a decimal column.
                        If DbStr(drFSData(NNMColumnName)) <> "" Then
                            sData = DbDbl(drFSData(NNMColumnName)).ToStrISODecimalPlaces(5, Nothing, Nothing)
                        End If
                    Case GridSpecialColumnType.Checklist
                        ' Checklists resolve the same internal-ID companion column as the code
                        ' types above.
                        If NNMColumnName.Contains("_") Then
                            sData = Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drFSData(NNMColumnName.Split("_"c)(0) & "_Internal" & NNMColumnName.Split("_"c)(1))))
                        Else
                            sData = Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(drFSData("Internal" & NNMColumnName)))
                        End If
                    Case GridSpecialColumnType.BreastMilkBarcodeCheck
                        If DbBool(drFSData(NNMColumnName)) = True Then
                            ' The barcode comes from the row's Barcode column, whatever the flag
                            ' column is named.
                            sData = "Yes, Barcode: " & DbStr(drFSData("Barcode"))
                        Else
                            sData = "No"
                        End If
                    Case GridSpecialColumnType.LotNumber
                        ' LotNumber reads the fixed LotNumber1 and LotNumber2 columns whatever
                        ' NNMColumnName is. Lot 2 is added only when Lot 1 is present: Lot 1 "A1"
                        ' gives "Lot 1 #: A1", and a non-empty Lot 2 is then joined to it through
                        ' CCM with the ", Lot 2 #: " text.
                        If DbStr(drFSData("LotNumber1")) = "" Then
                            sData = ""
                        Else
                            sData = "Lot 1 #: " & DbStr(drFSData("LotNumber1"))
                            If DbStr(drFSData("LotNumber2")) <> "" Then
                                sData = CCM(sData, DbStr(drFSData("LotNumber2")), ", Lot 2 #: ")
                            End If
                        End If
                    Case Else
                        sData = DbStr(drFSData(NNMColumnName))

                End Select
            Case ColumnDataTypes.FormattedTime
                ' The emptiness test is on the string form, and only then is the value converted
                ' with DbDate and written as an ISO time.
                If DbStr(drFSData(NNMColumnName)) <> "" Then
                    sData = DbDate(drFSData(NNMColumnName)).ToStrISOTimeFmt
                End If
            ' DateTime-typed columns leave sData empty, so they never produce an element.
            Case ColumnDataTypes.DateTime

            Case Else
                Throw New Exception("Invalid column type: " & DbInt(drGridColumnDefinitions("Type")).ToString & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End Select


        If sData <> "" Then
            sData = sData
        End If

        Return sData
    End Function

    Private Sub StartOutput()
        ' A new string buffer and writer are created on each call; indented formatting puts each
        ' element on its own line.
        xOut = New UTF8StringWriter()
        MyXMLwriter = New Xml.XmlTextWriter(xOut)
        MyXMLwriter.Formatting = Xml.Formatting.Indented
    End Sub


    Private Sub EndOutput()
        ' Closing the XmlTextWriter flushes its output and closes any elements still open. The
        ' StringWriter keeps its text after closing, so xOut.ToString still returns it.
        MyXMLwriter.Close()
    End Sub
    Private Sub StartElement(ByVal ElementName As String)
        MyXMLwriter.WriteStartElement(ElementName)
    End Sub
    Private Sub WriteElement(ByVal elementName As String, ByVal value As String)
        ' The value is written as element text and escaped by the writer, so formatted values may
        ' contain characters such as "<" or "&".
        MyXMLwriter.WriteElementString(elementName, value)
    End Sub
    Private Sub EndElement()
        ' Closes the most recently opened element, so each StartElement in the generators needs
        ' exactly one matching EndElement.
        MyXMLwriter.WriteEndElement()
    End Sub

End Class
End Namespace
