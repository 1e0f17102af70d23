Imports System.Data.Common
Imports System.Runtime.Serialization
Imports Garvefen.Dashboard.Interfaces

Namespace Dashboard.NeoData

    ''' <summary>
    ''' StaticGUIDS must run before Build, or the panels get hashed GUIDs instead of the fixed ones.
    ''' Running StaticGUIDS twice throws, because the dictionary rejects duplicate keys.
    ''' </summary>
    Module Dataload

        Public Sub Build()
            AddPanel("NICU Overview", PanelClassFlags.Home)
            ' Each measure is attached to the most recently added panel. So every measure below
            ' belongs to Patient Overview, and NICU Overview gets none.
            AddPanel("Patient Overview", PanelClassFlags.Child)
            ' FName must be "Table.Field", and the table must be known to DBPriKey, or an
            ' ArgumentException is thrown.
            InsertDbNumber("DailyInfo.DailyAbCirc", "Abdomen Circ", 27, "cm")
            InsertDbNumber("DailyInfo.DailyHC", "Head Circ", 26, "cm")
            InsertDbNumber("DailyInfo.DailyLength", "Length", 42, "cm")
            InsertDbNumber("DailyInfo.DailyWeight", "Weight", 1.45, "kg")
            InsertDbNumber("DailyInfo.FiO2", "FiO2 low", 0.52, "")
            InsertDbNumber("DailyInfo.FiO2Max", "FiO2 high", 0.58, "")
            InsertDbText("DailyInfo.HeartRate", "Heart Rate", 145)
            InsertDbNumber("DailyInfo.PainScore", "Pain Score", 4, "")
            InsertDbText("DailyInfo.RespRate", "Resp Rate", 48)
            InsertDbText("DailyInfo.Support", "Support", "Ventilator")
            InsertDbNumber("DailyInfo.TotalFluids", "Total Fluids", 150, "ml/kg/d")

        End Sub
        Public Sub StaticGUIDS()
            InsGUID("E5D4D55C-33FC-452F-924B-2F500AE7F00D", "NICU Overview")
            InsGUID("C9B81E9C-A07C-4BE6-8BF4-A37279C54C26", "Patient Overview")
            InsGUID("C3D588BB-8C7E-46E3-A247-DB876531B19B", "Patient QuickView")

        End Sub

    End Module

    ''' <summary>
    ''' _currentPanel is shared between calls. Inserting a measure before any AddPanel fails on the
    ''' Nothing panel.
    ''' </summary>
    Module DataloadUtilities


        Private _currentPanel As NDPanelClass
        Private _staticGUIDS As New Dictionary(Of String, Guid)

        ''' <summary>
        ''' Adds a Panel definition to the Database 
        ''' </summary>
        ''' <param name="Name"></param>
        ''' <param name="PanelType"></param>
        Public Sub AddPanel(ByVal Name As String, ByVal PanelType As PanelClassFlags)
            Dim pnlID As Guid

            pnlID = GetGUID(Name)
            _currentPanel = New NDPanelClass(Name, PanelType, pnlID)
            WritePanelToDB(_currentPanel)


        End Sub
        ''' <summary>
        ''' Inserts a Data Publisher number into the database 
        ''' </summary>
        ''' <param name="FName">Generally the DB Table.Field qualified name</param>
        ''' <param name="Label"></param>
        ''' <param name="SampleValue"></param>
        ''' <param name="UOM"></param>
        Public Sub InsertDbNumber(ByVal FName As String, ByVal Label As String, ByVal SampleValue As Object, ByVal UOM As String)
            ' The GUID comes from the whole "Table.Field" name. Only the first two dotted parts
            ' are used, and a name without a dot fails on index 1.
            Dim DoID As Guid = GetGUID(FName)
            Dim TableName As String = FName.Split(".")(0)
            Dim Fname_only As String = FName.Split(".")(1)
            Dim SValue As DataPublisherDataObjectSingleValue
            Dim NewMeasure As NDMeasurementDefinition

            ' The sample value is dated today at midnight.
            SValue = New DataPublisherDataObjectSingleValue(SampleValue, Now.Date, UOM, ValueTypeEnum.Number)
            NewMeasure =
                NDMeasurementDefinition.CreateFieldMeasure(Label, DoID, SValue, Nothing, TableName, Fname_only, DBPriKey(TableName))
            WritePanelMeasureRelationToDB(_currentPanel.PanelClassGUID, NewMeasure.MeasurementDefID)
            WriteMeasureToDB(NewMeasure)


        End Sub
        ''' <summary>
        ''' Inserts a Data Publisher text into the database 
        ''' </summary>
        ''' <param name="FName">Generally the DB Table.Field qualified name</param>
        ''' <param name="Label"></param>
        ''' <param name="SampleValue"></param>
        Public Sub InsertDbText(ByVal FName As String, ByVal Label As String, ByVal SampleValue As Object)
            Dim DoID As Guid = GetGUID(FName)
            Dim TableName As String = FName.Split(".")(0)
            Dim Fname_only As String = FName.Split(".")(1)
            Dim SValue As DataPublisherDataObjectSingleValue
            Dim NewMeasure As NDMeasurementDefinition

            SValue = New DataPublisherDataObjectSingleValue(SampleValue, Now.Date, Nothing, ValueTypeEnum.Text)
            NewMeasure =
                NDMeasurementDefinition.CreateFieldMeasure(Label, DoID, SValue, Nothing, TableName, Fname_only, DBPriKey(TableName))
            WritePanelMeasureRelationToDB(_currentPanel.PanelClassGUID, NewMeasure.MeasurementDefID)
            WriteMeasureToDB(NewMeasure)


        End Sub
        ''' <summary>
        ''' Calculates a Deterministic GUID based of a string
        ''' </summary>
        ''' <param name="str">the string to be used as the input to generate the GUID</param>
        ''' <returns>The calculated GUID</returns>
        ''' <remarks>As SHA-2-256 is used to calculate the GUID</remarks>
        Public Function CalcGUID(str As String) As Guid
            ' The same string always yields the same GUID, so rerunning the load reproduces the
            ' same IDs. The hash must be at least 31 bytes, because bytes 0 to 30 are read.
            Dim out() As Byte
            out = Crypto.GenerateSHA2Hash(str)
            Dim returnGUID(15) As Byte
            For i = 0 To 15
                ' Byte i is out(i) Xor out(i+15). For example, byte 0 mixes hash bytes 0 and 15,
                ' and byte 15 mixes bytes 15 and 30.
                returnGUID(i) = out(i) Xor out(i + 15)
            Next


            Return New Guid(returnGUID)

        End Function

        ''' <summary>
        ''' Insert Static GUIDS - ie those that are not directly calculated from a SHA2 Hash 
        ''' </summary>
        ''' <param name="guid"></param>
        ''' <param name="ref">The referenece name, normally the DB Field Reference or the Panel Name or Panel Intance Name</param>
        Public Sub InsGUID(ByVal guid As String, ByVal ref As String)
            ' Keys are lowercased, so refs differing only in case count as duplicates and Add
            ' throws. A malformed guid string throws FormatException.
            _staticGUIDS.Add(ref.ToLower, New Guid(guid))
        End Sub
        ''' <summary>
        ''' Returns a GUID for a given reference, ie a StringDB Field Reference or the Panel Name or Panel Intance Name
        ''' </summary>
        ''' <param name="ref"></param>
        ''' <returns></returns>
        Private Function GetGUID(ref As String) As Guid
            ' Lookup is case-insensitive. A static entry wins over the hash.
            If _staticGUIDS.ContainsKey(ref.ToLower) Then
                Return _staticGUIDS(ref.ToLower)
            Else
                Return CalcGUID(ref.ToLower)
            End If

        End Function

        ''' <summary>
        ''' Writes the Panel Definition to the Database 
        ''' </summary>
        ''' <param name="pnl"></param>
        Private Sub WritePanelToDB(ByVal pnl As NDPanelClass)
            ' Positional INSERT, so the values must follow the table's column order: GUID, flags,
            ' name.
            ICLADO.ExecNonQuery(
                "INSERT INTO DashboardPanelClasses VALUES(" & GenericADO.SQLStr(pnl.PanelClassGUID.ToString) & "," & pnl.PanelClassFlags & ", " & GenericADO.SQLStr(pnl.Name) & ")", "")

        End Sub
        ''' <summary>
        ''' Write the Measure definition to the  Database 
        ''' </summary>
        ''' <param name="measure"></param>
        Private Sub WriteMeasureToDB(ByVal measure As NDMeasurementDefinition)
            Dim da As DbDataAdapter = Nothing
            Dim ds As DataTable = Nothing
            ICLADO.CreateDaAndFillDs(da, "SELECT * FROM DashboardMeasures", GenericADO.DaCommands.dacAll, True, ds, Nothing, False)
            Dim dr As DataRow

            dr = ds.Rows.Add()
            dr("MeasureGUID") = measure.MeasurementDefID
            dr("Label") = measure.Label
            dr("DataObjectType") = measure.DataObjectType

            Dim SecMeasureString As String = ""
            ' With no secondary measures, an empty string is stored.
            If measure.SecondaryMeasure IsNot Nothing Then
                For Each mp As NDMeasurementDefinition In measure.SecondaryMeasure
                    SecMeasureString = CCM(SecMeasureString, mp.MeasurementDefID.ToString, ",")
                Next
            End If

            dr("SecondaryMeasures") = SecMeasureString

            dr("InternalDataType") = measure.InternalDataType
            dr("TableName") = measure.TableName
            dr("FieldName") = measure.FieldName
            dr("PKFieldName") = measure.PrimaryKeyColumnName
            dr("CalculatedFieldName") = measure.CalculatedFieldName
            dr("ExtraInformation") = measure.ExtraInformation
            dr("CalculatedFieldIsPatientSpecific") = measure.CalculatedFieldIsPatientSpecific
            dr("FHIRResourceType") = measure.FHIRResourceType

            Dim dcs As DataContractSerializer
            ' measure.InternalDataType must be one of these four kinds. Otherwise dcs stays
            ' Nothing when WriteObject is reached.
            Select Case measure.InternalDataType
                Case NDMeasurementDefinition.MeasureInternalType.Field,
                     NDMeasurementDefinition.MeasureInternalType.CalculatedField
                    dcs = New DataContractSerializer(GetType(List(Of DataPublisherDataObjectSingleValue)))

                Case NDMeasurementDefinition.MeasureInternalType.Table,
                     NDMeasurementDefinition.MeasureInternalType.CalculatedTable
                    ' The extra known types let the serializer handle columns declared through the
                    ' IColumnHeaderDefinition interface or list types.
                    Dim dto As New List(Of Type) From {GetType(DataPublisherDataObjectTable),
                        GetType(DataPublisherDataObjectColumnHeaderDefinition),
                        GetType(IColumnHeaderDefinition), GetType(List(Of DataPublisherDataObjectColumnHeaderDefinition)),
                        GetType(List(Of IColumnHeaderDefinition))} ' Append List(ColumnDefinitions) for some seriliasation activities
                    dcs = New DataContractSerializer(GetType(DataPublisherDataObjectTable), dto)

                Case Else
                    dcs = Nothing
            End Select


            Dim objStream As New IO.MemoryStream()
            dcs.WriteObject(objStream, measure.SampleValue)

            ' WriteObject leaves the stream at its end, so rewind before reading the XML text
            ' back.
            objStream.Position = 0
            Dim objReader As New IO.StreamReader(objStream)
            dr("SampleValue") = objReader.ReadToEnd

            ' The row is already in ds.Rows, so clearing dr does not stop da.Update from inserting
            ' it.
            dr = Nothing
            da.Update(ds)

        End Sub
        ''' <summary>
        ''' Write the Measure/PAnel Mapping to the database 
        ''' </summary>
        ''' <param name="pnlID"></param>
        ''' <param name="measureID"></param>
        Private Sub WritePanelMeasureRelationToDB(pnlID As Guid, measureID As Guid)
            ICLADO.ExecNonQuery("INSERT INTO DashboardPanelDefinitionMappings VALUES (" & GenericADO.SQLStr(pnlID.ToString) & ", " & GenericADO.SQLStr(measureID.ToString) & ")", "")

        End Sub

        ''' <summary>
        ''' Only DailyInfo is known, matched case-insensitively. Any other table throws
        ''' ArgumentException.
        ''' </summary>
        Private Function DBPriKey(ByVal TName As String) As String
            Select Case TName.ToLower
                Case "DailyInfo".ToLower
                    Return "dailyinfoid"

                Case Else
                    Throw New ArgumentException

            End Select
        End Function
    End Module

End Namespace
