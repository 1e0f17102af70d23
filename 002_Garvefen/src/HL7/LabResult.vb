Namespace HL7
	''' <summary>
	''' ComClass exposes the public members through a generated COM interface. Renaming or
	''' reordering public members changes what COM clients see.
	''' </summary>
	<ComClass(LabResult.ClassID, LabResult.InterfaceID, LabResult.EventsID)> _
	Public Class LabResult

		''' <summary>
		''' ComClass uses these GUIDs for the class, its interface and its events interface.
		''' Changing any of them breaks COM clients registered against the old values.
		''' </summary>
		Friend Const ClassID As String = "76A515E2-6E01-4f0c-809C-4DF1ECB8742F"
		Friend Const InterfaceID As String = "8845B037-3985-4c06-A30A-BCFD9DE24152"
		Friend Const EventsID As String = "6A4AAB72-F0AE-434f-93A2-2D20079580D1"

		'Values Collection (only currently defined value as the rest are defined as addresses for the moment)
		Private _valuesColl As LabValuesCollection

#Region "User defined properties and functions (converted through COM interface _LabResult)"
		''' <summary>
		''' A Value Collection for this result
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property ValuesCollection As LabValuesCollection
			Get
				Return _valuesColl
			End Get
		End Property

		Private _appMedRecNum As String
		Private _appHospitalID As String

		Private _transMedRecNum As String
		Private _transHospitalID As String

		Private _appName As String

		Private _PatientName As String

		Private _hidePatientIDs As Boolean
		Private _showFirstViewedDate As Boolean
		Private _alwaysShowMCID As Boolean

		Private _medRecIDLabel As String
		Private _hospitalIDLabel As String

		Private _specimenType As String
		Private _specimenID As String
		Private _labDateTime As String

		Private _firstViewedDateTime As String

		Private _specimentCollectDate As String
		Private _specimenSource As String
		Private _reportReleaseDate As String
		Private _physicianName As String
		Private _comments As String

#Region "Remote functions and properties (converted through COM)"
		''' <summary>
		''' The actual medical record number (MRN)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AppMedRecNum() As String
			Get
				Return _appMedRecNum
			End Get
			Set(ByVal value As String)
				_appMedRecNum = value
			End Set
		End Property

		''' <summary>
		''' The actual hospital identification number (CSN)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AppHospitalID() As String
			Get
				Return _appHospitalID
			End Get
			Set(ByVal value As String)
				_appHospitalID = value
			End Set
		End Property

		''' <summary>
		''' The transmitted Medical Record number
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TransMedRecNum() As String
			Get
				Return _transMedRecNum
			End Get
			Set(ByVal value As String)
				_transMedRecNum = value
			End Set
		End Property

		''' <summary>
		''' The transmitted Hospital identification number
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TransHospitalID() As String
			Get
				Return _transHospitalID
			End Get
			Set(ByVal value As String)
				_transHospitalID = value
			End Set
		End Property

		''' <summary>
		''' The name of the customer's application. This will be used when displaying differences between the patient MRN and the transaction 
		''' MRN to let the user of the software (clinician) know the source of the error. For example, it may be wise to define this as 
		''' "Garvefen Trak-IT" or "IES" depending on the name of the application working directly with the customer. 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AppName() As String
			Get
				Return _appName
			End Get
			Set(ByVal value As String)
				_appName = value
			End Set
		End Property

		''' <summary>
		''' Indicates if the MRN and HID should be displayed on the report. 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property HidePatientIDs() As Boolean
			Get
				Return _hidePatientIDs
			End Get
			Set(ByVal value As Boolean)
				_hidePatientIDs = value
			End Set
		End Property

		''' <summary>
		''' Boolean value to show the first viewed date/time
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ShowFirstViewedDate() As Boolean
			Get
				Return _showFirstViewedDate
			End Get
			Set(ByVal value As Boolean)
				_showFirstViewedDate = value
			End Set
		End Property

		''' <summary>
		''' Always show the master classification ID on detail reports
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>Default = False</remarks>
		Public Property AlwaysShowMCID() As Boolean
			Get
				Return _alwaysShowMCID
			End Get
			Set(ByVal value As Boolean)
				_alwaysShowMCID = value
				' The flag is pushed into the values collection so the detail section follows it.
				' That collection is created in the constructor, so this setter depends on it
				' existing.
				ValuesCollection.alwaysShowMCID = value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the name of a Patient as it should be displayed
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PatientName() As String
			Get
				Return _PatientName
			End Get
			Set(ByVal value As String)
				_PatientName = value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the Label for the Medical Record Number (MRN) as it will be displayed on Detail Reports. The default is "MRN"
		''' </summary>
		''' <value>The Medical Record Number (MRN) as it will be displayed on Detail Reports.</value>
		''' <returns>The Medical Record Number (MRN) as it will be displayed on Detail Reports.</returns>
		Public Property MedRecIDLabel() As String
			Get
				Return _medRecIDLabel
			End Get
			Set(ByVal value As String)
				_medRecIDLabel = value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the Label for the Hospital ID (HID [or CSN]) as it will be displayed on Detail Reports. The default is "HID"
		''' </summary>
		''' <value>The Hospital ID (HID) as it will be displayed on Detail Reports.</value>
		''' <returns>The Hospital ID (HID) as it will be displayed on Detail Reports.</returns>
		Public Property HospitalIDLabel() As String
			Get
				Return _hospitalIDLabel
			End Get
			Set(ByVal value As String)
				_hospitalIDLabel = value
			End Set
		End Property

		''' <summary>
		''' The Type of Specimen for this Lab result
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SpecimenType() As String
			Get
				Return _specimenType
			End Get
			Set(ByVal value As String)
				_specimenType = value
			End Set
		End Property

		''' <summary>
		''' The Specimen ID (usually the 8-Digit Lab ID for Garvefen services)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SpecimenID() As String
			Get
				Return _specimenID
			End Get
			Set(ByVal value As String)
				_specimenID = value
			End Set
		End Property

		''' <summary>
		''' The Date and Time for this lab result. Any testing device should be calibrated to 
		''' the lab if at all possible to insure proper sorting when not sorting by specimen ID
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LabDateTime() As String
			Get
				Return _labDateTime
			End Get
			Set(ByVal value As String)
				_labDateTime = value
			End Set
		End Property

		''' <summary>
		''' The Lab Result's First Viewed date/time.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>This date/time will be invalid in most cases. The first viewed date/time will be automatically
		''' set when interfacing with most Garvefen Lab results (when the result is downloaded by the Garvefen Interface
		''' or web portal)</remarks>
		Public Property FirstViewedDateTime() As String
			Get
				Return _firstViewedDateTime
			End Get
			Set(ByVal value As String)
				_firstViewedDateTime = value
			End Set
		End Property

		''' <summary>
		''' The date and time the specimen was collected
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SpecimenCollectDate() As String
			Get
				Return _specimentCollectDate
			End Get
			Set(ByVal value As String)
				_specimentCollectDate = value
			End Set
		End Property

		''' <summary>
		''' The source of the specimen (Blood, Urine, Saliva, etc.)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SpecimenSource() As String
			Get
				Return _specimenSource
			End Get
			Set(ByVal value As String)
				_specimenSource = value
			End Set
		End Property

		''' <summary>
		''' The Date and time the report was released (converting from LabDateTime to this date is acceptable)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReportReleaseDate() As String
			Get
				Return _reportReleaseDate
			End Get
			Set(ByVal value As String)
				_reportReleaseDate = value
			End Set
		End Property

		''' <summary>
		''' The physician (either a physician requesting the lab or the physician of record) (if any)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PhysicianName() As String
			Get
				Return _physicianName
			End Get
			Set(ByVal value As String)
				_physicianName = value
			End Set
		End Property

		''' <summary>
		''' Any filtered comments UP TO but NOT EXCEEDING 1800 characters (but 1200 is best)
		''' Comments longer than 1800 characters will be looped through and attached to the result 
		''' to pass any validations. Unless comments are processed BEFORE putting into the object,
		''' these comments should be treated special as the source of the information which is NOT
		''' validated by this system could conceivably be considered incorrect and left out.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Comments() As String
			Get
				Return _comments
			End Get
			Set(ByVal value As String)
				_comments = value
			End Set
		End Property

		Public Sub New()
			' Both collections must exist before any property is set or a report is generated.
			' GenerateHeader reads _addresses.Count, and the AlwaysShowMCID setter reaches the
			' values collection.
			_addresses = New isoCollection(Of LabAddress)
			_valuesColl = New LabValuesCollection
		End Sub

		''' <summary>
		''' Allows the specification of a testing laboratory 
		''' </summary>
		''' <param name="mnemonic">Lab Mnemonic (such as General Hospital may be Gen Hosp)</param>
		''' <param name="name">Lab name</param>
		''' <param name="add1">Lab address</param>
		''' <param name="add2">Lab address cont'd</param>
		''' <param name="city">Lab city</param>
		''' <param name="state">Lab state</param>
		''' <param name="zip">Lab zip</param>
		''' <param name="phone">Lab phone</param>
		''' <remarks></remarks>
		Public Sub AddLabAddress(ByVal mnemonic As String, ByVal name As String, ByVal add1 As String, ByVal add2 As String, ByVal city As String, ByVal state As String, ByVal zip As String, ByVal phone As String)
			' Every call appends a new entry with no duplicate check. Addresses are printed in the
			' order they were added.
			Dim address As New LabAddress()
			address.LabMnemonic = mnemonic
			address.LabName = name
			address.LabAddress1 = add1
			address.LabAddress2 = add2
			address.LabCity = city
			address.LabState = state
			address.LabZip = zip
			address.LabPhone = phone
			_addresses.Add(address)
		End Sub
#End Region

		''' <summary>
		''' Stores all collected addresses (there will always be a minimum of one address for any lab result)
		''' </summary>
		''' <remarks></remarks>
		Private Class LabAddress
			Friend LabMnemonic As String
			Friend LabName As String
			Friend LabAddress1 As String
			Friend LabAddress2 As String
			Friend LabCity As String
			Friend LabState As String
			Friend LabZip As String
			Friend LabPhone As String

			Public Sub New()
				'NOTHING TO INITIALIZE
			End Sub

			''' <summary>
			''' This hides ToString rather than overriding it. A call through an Object reference
			''' gets the default type name instead. As an example, name "Gen", mnemonic "GH", city
			''' "X" and zip "1" give "Gen (GH) " + newline + "X, 1" + newline.
			''' </summary>
			Friend Overloads Function ToString() As String
				Dim response As String = ""

				If Not String.IsNullOrEmpty(LabName) Then
					response = LabName
				End If
				If Not String.IsNullOrEmpty(LabMnemonic) Then
					response &= " (" & LabMnemonic & ") "
				End If
				response &= vbNewLine

				If Not String.IsNullOrEmpty(LabAddress1) Then
					response &= LabAddress1 & ", "
				End If

				If Not String.IsNullOrEmpty(LabAddress2) Then
					response &= LabAddress2 & ", "
				End If

				If Not String.IsNullOrEmpty(LabCity) Then
					response &= LabCity & ", "
				End If

				If Not String.IsNullOrEmpty(LabState) Then
					response &= LabState & ", "
				End If

				If Not String.IsNullOrEmpty(LabZip) Then
					response &= LabZip & ", "
				End If

				If Not String.IsNullOrEmpty(LabPhone) Then
					response &= LabPhone & ", "
				End If

				' Each part adds a trailing ", ", so only the last separator is removed here.
				If response.EndsWith(", ") Then
					response = response.Remove(response.Length - 2, 2)
				End If

				' With only a name or mnemonic, the text already ends in the newline added after
				' the first line. This check stops a second one being added.
				If response.EndsWith(vbNewLine) Then
					Return response
				Else
					Return response & vbNewLine
				End If
			End Function
		End Class
#End Region

#Region "Generates reports and related"
		'Addresses (Lab Mill and Referred Laboratories)
		Dim _addresses As isoCollection(Of LabAddress)

		''' <summary>
		''' Generates a complete header section for an Garvefen HL7 Lab Result
		''' </summary>
		''' <returns>The Beginning part "Patient Information" of all reports</returns>
		''' <remarks>This function is private as it is called multiple times 
		''' throughout this code and is not meant to be used outside of this
		''' class (it is always included in reports here)</remarks>
		Private Function GenerateHeader() As String
			Dim showTransPatInfo As Boolean = False
			Dim response As New System.Text.StringBuilder
			' VB's string <> treats Nothing and "" as equal, so an unset transaction ID matches an
			' empty application ID and raises no warning. An unset transaction ID against a
			' non-empty application ID does count as a mismatch.
			If _transMedRecNum <> _appMedRecNum OrElse _
				_transHospitalID <> _appHospitalID Then
				showTransPatInfo = True
			End If

			' When the IDs differ, the application name prefixes the first line so the clinician
			' can tell which system's IDs are shown first. The transaction IDs follow on a second
			' line.
			If showTransPatInfo Then
				response.Append(_appName).Append(" Patient Info: ")
			Else
				response.Append("Patient Info: ")
			End If
			response.Append(_PatientName)

			' With IDs hidden, a mismatch shows only through the application name prefix, because
			' neither ID line is written.
			If Not _hidePatientIDs Then
				response.Append(" - ").Append(_medRecIDLabel).Append(": ").Append(_appMedRecNum).Append(",")
				response.Append(" ").Append(_hospitalIDLabel).Append(": ").Append(_appHospitalID)

				If showTransPatInfo Then
					response.Append(vbNewLine).Append("Transaction Patient Info: ")
					response.Append(_medRecIDLabel).Append(": ").Append(_transMedRecNum).Append(",")
					response.Append(" ").Append(_hospitalIDLabel & ": ").Append(_transHospitalID)
				End If
				response.Append(vbNewLine)
			End If

			If Not String.IsNullOrEmpty(_specimenType) Then
				response.AppendLine("Specimen: " & _specimenType)
			End If
			' Specimen ID and date are written even when empty, so these labels always appear.
			response.AppendLine("Specimen ID: " & _specimenID)
			' Unlike the collection and release dates, this value and the first viewed value are
			' printed as given, without parsing.
			response.AppendLine("Date & Time: " & _labDateTime)
			response.AppendLine("")
			If _showFirstViewedDate Then
				response.AppendLine("First Viewed Date/Time: " & _firstViewedDateTime)
			End If
			If Not String.IsNullOrEmpty(_specimentCollectDate) Then
				' The stored text is read with the current culture, then the invariant culture,
				' then the compact message timestamp forms; text none of them read is printed as
				' given. In the output format, "/" becomes the culture's date separator.
				response.AppendLine("Specimen Collection Date/Time: " & FormatReportDate(_specimentCollectDate))
			End If
			If Not String.IsNullOrEmpty(_specimenSource) Then
				response.AppendLine("Specimen Source: " & _specimenSource)
			End If
			If Not String.IsNullOrEmpty(_reportReleaseDate) Then
				' Parsed and formatted the same way as the collection date, with unreadable text
				' printed as given.
				response.AppendLine("Report Release Date/Time: " & FormatReportDate(_reportReleaseDate))
			End If
			If Not String.IsNullOrEmpty(_physicianName) Then
				response.AppendLine("Physician of Record: " & _physicianName)
			End If

			'A list of all addresses for this result
			If _addresses.Count > 0 Then
				response.AppendLine("")
				response.AppendLine("Testing Laboratory Address(es):")
				For Each address As LabAddress In _addresses
					' The variable is typed LabAddress, so this binds to the Friend Overloads
					' ToString rather than Object.ToString. Each address already ends in a
					' newline, so the extra one leaves a blank line between addresses.
					response.Append(address.ToString).Append(vbNewLine)
				Next
			End If

			' Comments are written as given, with no length check or splitting here.
			If Not String.IsNullOrEmpty(_comments) Then
				response.AppendLine("")
				response.AppendLine("Lab Comments:")
				response.AppendLine(_comments)
				response.AppendLine("")
			End If

			Return response.ToString
		End Function

		Private Shared Function FormatReportDate(ByVal value As String) As String
			Dim parsed As DateTime
			Dim formats() As String = {"yyyyMMddHHmmss", "yyyyMMddHHmm", "yyyyMMdd"}
			If DateTime.TryParse(value, parsed) OrElse _
				DateTime.TryParse(value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, parsed) OrElse _
				DateTime.TryParseExact(value.Trim(), formats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, parsed) Then
				Return parsed.ToString("MM/dd/yy HH:mm")
			End If
			Return value
		End Function

		''' <summary>
		''' Creates a complete report from the data presented and new information included in the lab result
		''' </summary>
		''' <returns>The complete HL7 Report for this Lab result</returns>
		''' <remarks>Creates the report. Send the created report from this call in other calls 
		''' such as AddLabResult to add to the database.</remarks>
		Public Overloads Function GenerateReport() As String
			' The header and the detail section are separated by one extra newline. The header is
			' rebuilt on every call, so later property changes appear in the next report.
			Return GenerateHeader() & vbNewLine & ValuesCollection.GenerateDetailSection
		End Function
#End Region
	End Class
End Namespace
