Namespace cdaModule.CDASections
    ''' <summary>
    ''' Builds a section holding exactly one purpose entry, from PurposeCode and PurposeDescription.
    ''' Validate passes only when both are non-empty.
    ''' </summary>
    Public Class Purpose
        Implements ICDASection 'Tells the compiler that this implements the Interface

        Private _purposeCode As String
        Public Property PurposeCode() As String
            Get
                Return _purposeCode
            End Get
            Set(value As String)
                _purposeCode = value
            End Set
        End Property


        Private _purposeDescription As String
        Public Property PurposeDescription() As String
            Get
                Return _purposeDescription
            End Get
            Set(value As String)
                _purposeDescription = value
            End Set
        End Property

        ''' <summary>
        ''' The narrative is set before Validate runs. Validate only records messages on doc, and
        ''' the component is added to BodyComponents whatever it returns.
        ''' </summary>
        Public Sub BuildSectionAndAddToDocument(ByVal doc As CDADocument) Implements ICDASection.BuildSectionAndAddToDocument

            'Create the Component and Section Objects
            Dim thisComponent As New componentAct
            'HeaderComment is an Garvefen addition for comments that should appear immediate before the "component" to which the record applies.
            thisComponent.HeaderComment = "Purpose Section"
            Dim thisSection As sectionAct = thisComponent.Section

            'Identify the template
            thisSection.AddTemplateId("2.16.840.1.113883.10.20.1.13")
            thisSection.Code.SetCodeValues("48764-5", "2.16.840.1.113883.6.1", "LOINC", "", "", "")
            thisSection.Title = "Summary purpose"

            'Set the Section narrative Text; 
            thisSection.Text = GenerateDerivedText()

            'Set the narrative text and create the entry wrapper
            Dim thisEntry As Entry = New Entry()
            ' DRIV marks the narrative as derived from this coded entry, so the two must describe
            ' the same purpose.
            thisEntry.TypeCode = "DRIV"
            thisSection.Entries.Add(thisEntry)

            'Now create the purpose activity
            Dim thisPurpose As New TemplateManager.PurposeActivity(PurposeCode, PurposeDescription)

            'Set the Entry clinical statement to reference the Purpose Activity
            thisEntry.ClinicalStatement = thisPurpose.Generate(doc)

            'QA and Validation
            Validate(doc)

            'Add the section to the doc
            doc.BodyComponents.Add(thisComponent)
        End Sub

        Public Function Validate(ByVal doc As CDADocument) As Boolean Implements ICDASection.Validate
            ' Only the first missing field is reported. With both empty, the description message
            ' never appears.
            If String.IsNullOrEmpty(PurposeCode) Then
                doc.AddErrorMsg("Purpose Code is required", True)
                Return False
            ElseIf String.IsNullOrEmpty(PurposeDescription) Then
                doc.AddErrorMsg("Purpose Description is required", True)
                Return False
            Else
                Return True
            End If
        End Function

        'Instead of requiring you to create a text block during XML generation, it is possible to have this method automatically generate
        'a text section based upon the section arrays contained within the class.  By embedding the functionality into the section class itself,
        'this provides a reasonable compromise between automatically generating the text for you and still permitting customized text to be 
        'applied by the developer.  
        Private Function GenerateDerivedText() As String Implements ICDASection.GenerateDerivedText
            ' The narrative is the description itself, so an empty description gives an empty
            ' section text.
            Return PurposeDescription
        End Function
    End Class

End Namespace
