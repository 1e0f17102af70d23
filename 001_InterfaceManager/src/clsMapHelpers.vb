' Moves an HL7Map between memory and a standalone XML file. ExportMap writes a mapDef root holding
' the map's scalar settings and one MapLine child per line, packing each line's translation list
' as value%text pairs joined by |. ImportMap reads the same layout back into a new map. Both
' methods fall back to a file dialog when no path is given. The import sets MapID to 0, uses the
' current hospital instead of the exported HospitalID, and also accepts a MessageType code in
' place of a numeric TransmissionType.
Imports Garvefen
Imports Garvefen.HL7
Imports Garvefen.HL7.HL7Enumerations
Imports System.Windows.Forms
Imports System.Xml


Public Class clsMapHelpers

    ''' <summary>
    ''' path is ByRef, so a file chosen in the dialog is handed back to the caller. Cancelling
    ''' returns Nothing without setting errStr, while a load failure returns Nothing with errStr
    ''' filled in, so the two outcomes can be told apart.
    ''' </summary>
    Public Shared Function ImportMap(ByRef errStr As String, ByRef path As String) As HL7Map
        Dim inputFile As New XmlDocument
        ' With no resolver, Load does not fetch external DTDs or entities referenced by the file.
        inputFile.XmlResolver = Nothing
        Dim XNote As XmlElement
        Dim inputElement, MapLinesElement As XmlNode

        If String.IsNullOrEmpty(path) Then
            Dim DialogName As New OpenFileDialog
            DialogName.CheckPathExists = True
            DialogName.AddExtension = True
            DialogName.DefaultExt = "xml"
            DialogName.Filter = "XML Files (*.xml)|*.xml|All files (*.*)|*.*"

            If DialogName.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Not DialogName.FileName = "" Then
                path = DialogName.FileName
            Else
                Return Nothing
            End If
        End If

        Try
            inputFile.Load(path)
        Catch ex As Exception
            errStr = "Error loading file: " & path & ". The error is: " & ex.Message
            Return Nothing
        End Try

        Dim mapDef As New HL7Map
        ' The document's first child node is taken as the root, and every later lookup is one of
        ' its direct children.
        inputElement = inputFile.ChildNodes(0)

        mapDef.MapID = 0
        ' Files written by ExportMap carry a numeric TransmissionType. When it is absent, the
        ' MessageType code is mapped instead, and an unrecognised code becomes Unknown.
        Dim typeNode As Xml.XmlNode = inputElement.SelectSingleNode("TransmissionType")
        If typeNode Is Nothing Then
            Dim msgType As String = inputElement.SelectSingleNode("MessageType").InnerText
            Select Case msgType
                Case "ADT" : mapDef.TransmissionType = TransmissionTypeEnum.Admission
                Case "BTH" : mapDef.TransmissionType = TransmissionTypeEnum.Billing
                Case "MDM" : mapDef.TransmissionType = TransmissionTypeEnum.Note
                Case "ORU" : mapDef.TransmissionType = TransmissionTypeEnum.Lab
                Case Else : mapDef.TransmissionType = TransmissionTypeEnum.Unknown
            End Select
        Else
            mapDef.TransmissionType = CInt(typeNode.InnerText)
        End If

        ' These reads sit outside the Try, so a missing Direction, SegmentList, Name, HL7Version
        ' or MapLines element, or a missing child of a MapLine, raises NullReferenceException to
        ' the caller instead of setting errStr.
        mapDef.Direction = CType(Convert.ToInt32(inputFile.ChildNodes(0).SelectSingleNode("Direction").InnerText), MapDirection)

        mapDef.SegmentList = inputFile.ChildNodes(0).SelectSingleNode("SegmentList").InnerText
        ' The file's HospitalID is ignored: the map is attached to currentHospital, so a map
        ' exported from one hospital is imported into whichever one is current.
        mapDef.HospitalId = currentHospital.HospitalID
        mapDef.Name = inputFile.ChildNodes(0).SelectSingleNode("Name").InnerText
        mapDef.HL7Version = inputFile.ChildNodes(0).SelectSingleNode("HL7Version").InnerText

        ' Add lines:
        MapLinesElement = inputFile.ChildNodes(0).SelectSingleNode("MapLines")
        For Each XNote In MapLinesElement.SelectNodes("MapLine")
            Dim MapLine As New HL7MapLine
            MapLine.MapID = GenericADO.DbInt(XNote.SelectSingleNode("MapID").InnerText)
            MapLine.Segment = XNote.SelectSingleNode("Segment").InnerText
            MapLine.Field = Convert.ToInt32(XNote.SelectSingleNode("Field").InnerText)
            MapLine.Component = Convert.ToInt32(XNote.SelectSingleNode("Component").InnerText)
            MapLine.SubComponent = Convert.ToInt32(XNote.SelectSingleNode("SubComponent").InnerText)
            MapLine.AttributeString = XNote.SelectSingleNode("Arguments").InnerText
            MapLine.OutputFieldName = XNote.SelectSingleNode("OutputFieldName").InnerText

            ' Rewrites nine field names to their replacements. The comparisons are case-sensitive
            ' and no replacement equals any source name, so each name changes at most once;
            ' PreparerID and PreparersDictationCode both become PreparerDictationCode.
            If MapLine.OutputFieldName = "Labtype" Then MapLine.OutputFieldName = "LabType"
            If MapLine.OutputFieldName = "MedRecID" Then MapLine.OutputFieldName = "MedRecId"
            If MapLine.OutputFieldName = "PatientNoteLineID" Then MapLine.OutputFieldName = "OutboundDocumentLineID"
            If MapLine.OutputFieldName = "NoteDateTime" Then MapLine.OutputFieldName = "DocumentDateTime"
            If MapLine.OutputFieldName = "PatientNoteID" Then MapLine.OutputFieldName = "DocumentID"
            If MapLine.OutputFieldName = "PreparerID" Then MapLine.OutputFieldName = "PreparerDictationCode"
            If MapLine.OutputFieldName = "PreparersDictationCode" Then MapLine.OutputFieldName = "PreparerDictationCode"
            If MapLine.OutputFieldName = "AttendingMD" Then MapLine.OutputFieldName = "CurrentAttendingFullName"
            If MapLine.OutputFieldName = "AttendingMDdictationCode" Then MapLine.OutputFieldName = "CurrentAttendingDictationCode"

            Dim trans As String = XNote.SelectSingleNode("TranslateItems").InnerText
            If Not String.IsNullOrEmpty(trans) Then
                ' Each |-separated item needs a %: "M%Male|F%Female" gives Value M with Text Male
                ' and Value F with Text Female. An item with no % raises IndexOutOfRangeException,
                ' and only the first two %-parts are kept.
                Dim transItemSplit As String() = trans.Split("|"c)
                For Each item As String In transItemSplit
                    Dim transItem As New isoListItem
                    transItem.Value = item.Split("%"c)(0)
                    transItem.Text = item.Split("%"c)(1)
                    MapLine.TranslateItems.Add(transItem)
                Next
            End If
            mapDef.MapLines.Add(MapLine)
        Next

        inputElement = Nothing
        Return mapDef
    End Function

    ''' <summary>
    ''' Cancelling the dialog leaves path empty and sets ErrStr to "Export Failed.", while a
    ''' successful save leaves ErrStr untouched, so any earlier value in it survives.
    ''' </summary>
    Public Shared Sub ExportMap(ByVal map As HL7Map, ByRef ErrStr As String, Optional ByVal path As String = Nothing)
        'Opens the save box
        If String.IsNullOrEmpty(path) Then
            Dim DialogName As New SaveFileDialog
            DialogName.CheckPathExists = True
            DialogName.AddExtension = True
            DialogName.DefaultExt = "xml"
            DialogName.Filter = "XML Files (*.xml)|*.xml|All files (*.*)|*.*"
            DialogName.OverwritePrompt = True
            If DialogName.ShowDialog = Windows.Forms.DialogResult.OK Then
                path = DialogName.FileName
            End If
        End If
        'creates outputfile variable as an xml file
        If Not String.IsNullOrEmpty(path) Then
            Dim outputFile As New XmlDocument
            Dim RootEl As XmlNode = outputFile.CreateElement("mapDef")
            Dim inputElement, LineElement, MapLinesElement As XmlNode, i As Integer

            ' The root gets a descriptive text node before its children are added. ImportMap reads
            ' only the named child elements, so this text does not affect re-import.
            RootEl.InnerText = map.Name & " from hospital " & currentHospital.Name
            outputFile.AppendChild(RootEl)

            inputElement = outputFile.ChildNodes(0)

            ' TransmissionType and Direction are written as integers, so ImportMap takes its
            ' numeric path for both.
            AddElement(outputFile, inputElement, "TransmissionType", CInt(map.TransmissionType).ToString)
            AddElement(outputFile, inputElement, "Direction", Convert.ToInt32(map.Direction).ToString)
            AddElement(outputFile, inputElement, "SegmentList", map.SegmentList)
            AddElement(outputFile, inputElement, "HospitalID", map.HospitalId)
            AddElement(outputFile, inputElement, "Name", map.Name)
            AddElement(outputFile, inputElement, "HL7Version", map.HL7Version)


            'Add maplines
            MapLinesElement = AddElement(outputFile, inputElement, "MapLines", "")
            i = 1
            For Each MapLine As HL7MapLine In map.MapLines
                LineElement = AddElement(outputFile, MapLinesElement, "MapLine", "")


                AddElement(outputFile, LineElement, "MapID", MapLine.MapID.ToString)
                AddElement(outputFile, LineElement, "Segment", MapLine.Segment)
                AddElement(outputFile, LineElement, "Field", MapLine.Field.ToString)
                AddElement(outputFile, LineElement, "Component", MapLine.Component.ToString)
                AddElement(outputFile, LineElement, "SubComponent", MapLine.SubComponent.ToString)
                AddElement(outputFile, LineElement, "Arguments", MapLine.AttributeString)
                AddElement(outputFile, LineElement, "OutputFieldName", MapLine.OutputFieldName)
                Dim s As New Text.StringBuilder
                For Each item As isoListItem In MapLine.TranslateItems
                    ' No separator goes in before the first item, while the builder is still
                    ' empty.
                    If s.ToString.Length > 1 Then s.Append("|")
                    s.Append(item.Value).Append("%").Append(item.Text)
                Next
                AddElement(outputFile, LineElement, "TranslateItems", s.ToString)
                i += 1
            Next

            Try
                ' Save overwrites an existing file at path. The dialog's OverwritePrompt is the
                ' only confirmation, so a path passed in directly gets none.
                outputFile.Save(path)
            Catch ex As UnauthorizedAccessException
                ErrStr = "You do not have permission to write to the specified folder/file.  Please ensure that the file does not already exist, ensure that the folder does exist, and that you have sufficient permission to write to the folder.  If you continue to receive this error please contact Garvefen Technical Support."
            Catch ex As Exception
                ErrStr = "An unexpected error occurred trying to write to the specified folder/file.  Please ensure that the file does not already exist, ensure that the folder does exist, and that you have sufficient permission to write to the folder.  If you continue to receive this error please contact Garvefen Technical Support."
            End Try
        Else
            ErrStr = "Export Failed."
        End If
    End Sub

    ''' <summary>
    ''' Sets the element's text, which the writer escapes on save, appends the element under
    ''' parentNode and returns it so callers can nest further elements beneath it.
    ''' </summary>
    Private Shared Function AddElement(ByRef outputFile As XmlDocument, parentNode As XmlNode, elementName As String, elementText As String) As XmlElement
        Dim El As XmlElement = outputFile.CreateElement(elementName)
        El.InnerText = elementText
        parentNode.AppendChild(El)
        Return El
    End Function

End Class
