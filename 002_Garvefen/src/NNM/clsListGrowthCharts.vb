Namespace NNM
''' <summary>
''' The growth reference curves (WeightChart, HeadCircChart, LengthChart), one list per gender:
''' the where clause picks the gender and the table modifier names it (female, male, both).
''' </summary>
Public Class clsListGrowthCharts
    Inherits clsListBase

    ''' <summary>
    ''' Rows sort by Week ascending. Week is both the list ID column and the merge match key. Gender
    ''' is hidden, and new rows get its default from TableModifier.
    ''' </summary>
    Protected Overrides Sub InitList()
        SetListDesc(ChartName(), "Growth_Charts_Setup_Screen.htm", "Week ASC")
        SetUserRolePermissionID("frmGrowthChartSetup")
        SetFieldOrder("Week", "Percent10", "Percent50", "Percent90", "UpdatedBy", "UpdatedOn")
        SetListIDColName("Week")
        SetHiddenField("Gender")
        SetNumericParams("Week", "Week", True, False)
        SetNumericParams("Percent10", "10th Percentile", False, False)
        SetNumericParams("Percent50", "50th Percentile", False, False)
        SetNumericParams("Percent90", "90th Percentile", False, False)
        SetStringParams("UpdatedBy", "Updated By", False, False, True)
        SetDateTimeParams("UpdatedOn", "Updated On", False, True, True, True)
        SetMergeMatchOrder("Week")
    End Sub

    ''' <summary>
    ''' Any table name other than HeadCircChart or LengthChart, WeightChart included, gives the
    ''' weight title.
    ''' </summary>
    Private Function ChartName() As String
        Select Case Me.TableName
            Case "HeadCircChart"
                Return "Head Circumference Chart"
            Case "LengthChart"
                Return "Length Chart"
            Case Else
                Return "Weight Chart"
        End Select
    End Function

    ''' <summary>
    ''' Names the gender in the list name; new rows take that gender.
    ''' </summary>
    Public Overrides Property TableModifier() As String
        Get
            Return MyBase.TableModifier
        End Get
        Set(value As String)
            MyBase.TableModifier = value
            ' The base value is stored before the name is rebuilt. For example, TableName
            ' LengthChart with modifier "female" gives "Length Chart (female)".
            SetListName(ChartName() & " (" & value & ")")
            ' LCase makes the match case-insensitive. Any other value, including an empty one,
            ' makes new rows default to gender "B".
            Select Case LCase(value)
                Case "female"
                    SetFieldDefault("Gender", "F")
                Case "male"
                    SetFieldDefault("Gender", "M")
                Case Else
                    SetFieldDefault("Gender", "B")
            End Select
        End Set
    End Property

    ''' <summary>
    ''' All arguments pass unchanged to clsListBase. The list name shows no gender until
    ''' TableModifier is set.
    ''' </summary>
    Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal TableName As String, ByVal whereClause As String)
        MyBase.New(Cn, App, UserID, TableName, whereClause)
    End Sub

End Class
End Namespace
