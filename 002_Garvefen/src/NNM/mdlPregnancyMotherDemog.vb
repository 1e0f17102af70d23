' Edits and saves the mother's demographic details for a pregnancy: address, contact, language,
' marital, religious, occupational and insurance fields. SetDefaultValues and the Field setter
' cover the same set of text and code fields. The first starts them as empty strings and the
' second turns DBNull into an empty string, so those fields hold text rather than DBNull.
' ValidateEntryForCommit runs a chain of lookup and range checks that stops at the first failure.
' Commit stamps the pregnancy key from the parent infant before the base commit.
Namespace NNM
Public Class mdlPregnancyMotherDemog
    Inherits mdlPTDataBase
    Private Property MyParentInfant As NNMInfant

    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
        ' Commit reads the pregnancy key through this reference, so the seed needs an infant with
        ' a pregnancy model.
        MyParentInfant = seed.Infant
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()

        'Set defaults for various types of data
        Field("motheraddrnumber") = ""
        Field("motheraddrdir1") = ""
        Field("motheraddrstreet") = ""
        Field("motheraddrdir2") = ""
        Field("motheraddrapptnumber") = ""
        Field("motheraddrcity") = ""
        Field("motheraddrcounty") = ""
        Field("motheraddrstate") = ""
        Field("motheraddrzipcode5") = ""
        Field("motheraddrzipcode4") = ""
        Field("motheraddresscountryid") = ""
        Field("motherphone") = ""
        Field("motheralternatephone") = ""
        Field("motherfax") = ""
        Field("motheremail") = ""
        Field("motherwebsite") = ""
        Field("mothermaritalstatusid") = ""
        Field("motheremployer") = ""
        Field("motheroccupationid") = ""
        Field("motherprimarylanguageid") = ""
        Field("mothersecondlanguageid") = ""
        Field("motherhosproomphone") = ""
        Field("insplanidprimary") = ""
        Field("insplanidsecondary") = ""
        Field("motherreligionid") = ""
        Field("motherindustryid") = ""

    End Sub

    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(ByVal value As Object)
            ' The lower-cased name must match an entry exactly. Other fields, such as
            ' MotherYearsOfEducation and the keys, keep DBNull as given.
            Select Case FieldName.ToLower
                Case "motheraddrnumber",
                        "motheraddrdir1",
                        "motheraddrstreet",
                        "motheraddrdir2",
                        "motheraddrapptnumber",
                        "motheraddrcity",
                        "motheraddrcounty",
                        "motheraddrstate",
                        "motheraddrzipcode5",
                        "motheraddrzipcode4",
                        "motheraddresscountryid",
                        "motherphone",
                        "motheralternatephone",
                        "motherfax",
                        "motheremail",
                        "motherwebsite",
                        "mothermaritalstatusid",
                        "motheremployer",
                        "motheroccupationid",
                        "motherprimarylanguageid",
                        "mothersecondlanguageid",
                        "insplanidprimary",
                        "insplanidsecondary",
                        "motherhosproomphone",
                        "motherreligionid",
                        "motherindustryid"
                    If IsDBNull(value) Then
                        MyBase.Field(FieldName) = String.Empty
                    Else
                        MyBase.Field(FieldName) = value
                    End If
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set

    End Property

    Public Overrides Function Commit() As Boolean
        ' Only the pregnancy key is set, and it overwrites any earlier value before the base
        ' commit.
        Field("PregnancyID") = MyParentInfant.PregnancyModel("PregnancyID")
        Return MyBase.Commit
    End Function


    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then
            Return False
        End If

        'If no changes have been made, then don't let the update happen.
        If Not Me.HasChanges Then
            ' With no changes, the remaining checks are skipped and the entry is accepted.
            Return True
        End If

        'Make sure no fields are out of range or a value check.
        If Not Validate_FieldCodeIsActive("MotherAddrState", "States", "StateID", "StateName", "State", "") Then Return False
        If Not Validate_FieldCodeIsActive("MotherAddressCountryID", "Countries", "CountryID", "Description", "Country", "") Then Return False
        If Not Validate_FieldCodeIsActive("MotherOccupationID", "Occupations", "OccupationID", "Description", "Occupation", "") Then Return False
        If Not Validate_FieldCodeIsActive("MotherIndustryID", "Industries", "IndustryID", "Description", "Industry", "") Then Return False
        ' Years of education is optional. When entered, it must lie in 0 through 30 inclusive, so
        ' 30 passes while 31 or -1 fails.
        If Not IsDBNull(Field("MotherYearsOfEducation")) Then
            If DbInt(Field("MotherYearsOfEducation")) < 0 Or DbInt(Field("MotherYearsOfEducation")) > 30 Then
                SetError("Years of education must be from 0 to 30.")
                Err.FieldName = "MotherYearsOfEducation"
                Return False
            End If
        End If
        If Not Validate_FieldCodeIsActive("MotherMaritalStatusID", "MaritalStatuses", "MaritalStatusID", "Description", "Marital Status", "") Then Return False
        If Not Validate_FieldCodeIsActive("MotherReligionID", "Religions", "ReligionID", "Description", "Religions", "") Then Return False
        ' Both language fields are checked against the same Languages table and differ only in
        ' field and label. The two payor checks below share the Payors table in the same way.
        If Not Validate_FieldCodeIsActive("MotherPrimaryLanguageID", "Languages", "LanguageID", "Description", "Primary Language", "") Then Return False
        If Not Validate_FieldCodeIsActive("MotherSecondLanguageID", "Languages", "LanguageID", "Description", "Second Language", "") Then Return False
        If Not Validate_FieldCodeIsActive("InsPlanIDPrimary", "Payors", "PayorID", "Description", "Primary Payor", "") Then Return False
        If Not Validate_FieldCodeIsActive("InsPlanIDSecondary", "Payors", "PayorID", "Description", "Secondary Payor", "") Then Return False

        Return True
    End Function
    'This function should be overriden in most database class extensions
    Public Overrides ReadOnly Property AuditExcludedColumns As List(Of String)
        Get
            ' A new list is built on each access, so a caller that changes it does not alter later
            ' results.
            Return New List(Of String) From {"updatedby", "updatedon"}
        End Get
    End Property
End Class
End Namespace
