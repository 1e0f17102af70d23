' Serialises rows of infant data into nested XML sections through the shared MyXMLwriter, and
' handles two buttons that open extract-related dialogs. Each section has a Start method that
' opens a named element, a Write method that emits one child element per column of a DataRow, and
' an End method that closes the innermost open element. Callers must pair each Start with its End
' on the same writer, because WriteEndElement closes whatever element is innermost. Each section
' formats its values by column type: integers as plain text, dates through ToStrISODateTimeFmt and
' decimals to fixed places.
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Garvefen.Common
Imports Garvefen.GDM
Imports System.Xml
Imports System.Xml.Serialization
Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1Chart
Imports System.Drawing.Printing

Imports System.Web
Imports System.Xml.Schema

Imports CrystalDecisions.Shared
Imports GenericObjects
Imports GenericADO
Imports Infragistics.Win.UltraWinListView
Imports Framework.LanguageTranslations
Imports ElutionCurve
Imports Intan


Namespace NNM
Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase

#Region "Members"

#End Region


#Region "Methods"


    ''' <summary>
    ''' Writes each column of the daily-status table as a child element of the currently open
    ''' element. Values are read from dr by column name, so dr must contain every column of
    ''' _dtDailyStatusWrite.
    ''' </summary>
    Private Sub XMLWriteDailyStatus(ByVal dr As DataRow)
        For Each dc As DataColumn In _dtDailyStatusWrite.Columns
            Dim csColName As String = dc.ColumnName
            ' Only write non empty elements (to avoid validation errors with the Nursery software)
            If Trim(GenericADO.DbStr(dr(dc.ColumnName))) <> "" Then
                MyXMLwriter.WriteElementString((dc.ColumnName), GenericADO.DbStr(dr(dc.ColumnName)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Closes whichever element is currently open on the writer, expected to be the daily-status
    ''' element.
    ''' </summary>
    Private Sub XMLEndDailyStatus()
        MyXMLwriter.WriteEndElement()
    End Sub
    Private Sub XMLStartBreastMilkFeeding()
        MyXMLwriter.WriteStartElement("BreastMilkFeeding")

    End Sub
    ''' <summary>
    ''' Unlike the daily-status section, every column becomes an element here, even when the value
    ''' is empty.
    ''' </summary>
    Private Sub XMLWriteBreastMilkFeeding(ByVal dr As DataRow)
        Dim csval As String = ""
        For Each dc As DataColumn In _dtBreastMilkFeedings.Columns
            Dim csColName As String = dc.ColumnName
            Select Case csColName
                Case ("InfantID")
                    csval = GenericADO.DbInt(dr(dc.ColumnName)).ToString


                Case ("FlowsheetDay")
                    csval = GenericADO.DbInt(dr(dc.ColumnName)).ToString


                Case ("DateTime")
                    csval = GenericADO.DbDateTime(dr(dc.ColumnName)).ToStrISODateTimeFmt


                Case ("BreastMilkType")
                    csval = GenericADO.DbStr(dr(dc.ColumnName))


                Case ("CaloriesPerOunce")
                    ' Calories are written to one decimal place, while the two gram-per-decilitre
                    ' columns below use three.
                    csval = GenericADO.DbDec(dr(dc.ColumnName)).ToStrISODecimalPlaces(1, Nothing, Nothing)


                Case ("FatGramsPerDeciliter")
                    csval = GenericADO.DbDec(dr(dc.ColumnName)).ToStrISODecimalPlaces(3, Nothing, Nothing)


                Case ("ProteinGramsPerDeciliter")
                    csval = GenericADO.DbDec(dr(dc.ColumnName)).ToStrISODecimalPlaces(3, Nothing, Nothing)


                Case ("Route")
                    csval = GenericADO.DbStr(dr(dc.ColumnName))


                Case ("Amount")

                    ' Amount uses -1 together with the "NrsIntakes"/"Amount" pair rather than a
                    ' fixed count of places, as the feed amounts below also do.
                    csval = GenericADO.DbDec(dr(dc.ColumnName)).ToStrISODecimalPlaces(-1, "NrsIntakes", "Amount")

            End Select
            MyXMLwriter.WriteElementString((dc.ColumnName), csval)
        Next
    End Sub
    Private Sub XMLEndBreastMilkFeeding()
        MyXMLwriter.WriteEndElement()

    End Sub


    Private Sub XMLStartFeed()
        MyXMLwriter.WriteStartElement("Feeds")

    End Sub
    ''' <summary>
    ''' Only the columns named in the cases are written; any other column of _dtFeeds is left out of
    ''' the XML.
    ''' </summary>
    Private Sub XMLWriteFeed(ByVal dr As DataRow)
        Dim csval As String = ""
        For Each dc As DataColumn In _dtFeeds.Columns
            Dim csColName As String = dc.ColumnName
            'MeasurementUnitID is not in the nursery spreadsheet - if it was it would not make any sense without a Unit Type
            'e.g kgs, lbs etc.
            Select Case csColName
                Case ("InfantID")
                    csval = GenericADO.DbInt(dr(dc.ColumnName)).ToString
                    MyXMLwriter.WriteElementString((dc.ColumnName), csval)

                Case ("FlowsheetDay")
                    csval = GenericADO.DbInt(dr(dc.ColumnName)).ToString
                    MyXMLwriter.WriteElementString((dc.ColumnName), csval)

                Case ("FeedsType")
                    csval = GenericADO.DbStr(dr(dc.ColumnName))
                    MyXMLwriter.WriteElementString((dc.ColumnName), csval)

                Case ("FeedsAmt")
                    ' FeedsAmt is written only when _FeedsAmtRequested is set, so the same table
                    ' can yield feeds with or without this element.
                    If _FeedsAmtRequested Then
                        csval = GenericADO.DbDec(dr(dc.ColumnName)).ToStrISODecimalPlaces(-1, "NrsIntakes", "Amount")
                        MyXMLwriter.WriteElementString((dc.ColumnName), csval)
                    End If


                Case ("FeedsAmKg")
                    If _FeedsAmKgRequested Then
                        ' FeedsAmKg also needs its flag, and a null value writes no element rather
                        ' than a converted default.
                        If Not IsDBNull(dr(dc.ColumnName)) Then
                            csval = GenericADO.DbDec(dr(dc.ColumnName)).ToStrISODecimalPlaces(-1, "NrsIntakes", "Amount")
                            MyXMLwriter.WriteElementString((dc.ColumnName), csval)
                        End If
                    End If


            End Select

        Next
    End Sub
    Private Sub XMLEndFeed()
        MyXMLwriter.WriteEndElement()

    End Sub
    Private Sub XMLStartNPOEpisode()
        MyXMLwriter.WriteStartElement("NPOEpisodes")

    End Sub
    ''' <summary>
    ''' Writes the infant ID and the episode's start and end times; other columns of _dtNPOEpisodes
    ''' are skipped.
    ''' </summary>
    Private Sub XMLWriteNPOEpisode(ByVal dr As DataRow)
        Dim csval As String = ""
        For Each dc As DataColumn In _dtNPOEpisodes.Columns
            Dim csColName As String = dc.ColumnName
            Select Case csColName
                Case ("InfantID")
                    csval = GenericADO.DbInt(dr(dc.ColumnName)).ToString
                    MyXMLwriter.WriteElementString((dc.ColumnName), csval)

                Case ("StartDateTime")
                    csval = GenericADO.DbDateTime(dr(dc.ColumnName)).ToStrISODateTimeFmt
                    MyXMLwriter.WriteElementString((dc.ColumnName), csval)
                Case ("EndDateTime")
                    csval = GenericADO.DbDateTime(dr(dc.ColumnName)).ToStrISODateTimeFmt
                    MyXMLwriter.WriteElementString((dc.ColumnName), csval)

            End Select

        Next
    End Sub
    Private Sub XMLEndNPOEpisode()
        MyXMLwriter.WriteEndElement()

    End Sub


    Private Sub cmdExtractDataPoints_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExtractDataPoints.Click

        ' The dialog opens only if saving succeeds, so it always receives a stored extract ID and
        ' description.
        If SaveExtract() Then
            Dim frm As New frmDataExtractDataPoints(GenericADO.DbInt(CurrentDataExtract("DataExtractID")), GenericADO.DbStr(CurrentDataExtract("ExtractDescription")))

            frm.ShowDialog()

            ' After the dialog closes, the delete button is enabled for every security level
            ' except read-only.
            If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            Else
                cmdDelete.Enabled = True
            End If

        End If

    End Sub
    Private Sub cmdSelectRules_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectRules.Click

        ' As with data points, the extract is saved before the rule dialog opens, and the dialog
        ' is passed the current extract row itself.
        If SaveExtract() Then

            Dim frm As New frmRuleParms("infant", txtExtractDescription.Text, CurrentDataExtract, "RuleNamexxx", Nothing, Nothing)
            frm.ShowDialog()

            'disable/enable delete button according to security level
            If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            Else
                ' Delete stays unchanged for read-only users and is enabled for everyone else.
                cmdDelete.Enabled = True
            End If

        End If

    End Sub

#End Region

End Class

End Namespace
