Imports System.Drawing
Imports System.Reflection

Public Class ResourceTests
    <Fact>
    Public Sub MyResourcesBitmapLoads()
        Dim res = GetType(Garvefen.Crypto).Assembly.GetType("Garvefen.My.Resources.Resources")
        Dim bmp = res.GetProperty("Notes_BG_with_Bars_short", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Assert.IsType(Of Bitmap)(bmp)
    End Sub
End Class
