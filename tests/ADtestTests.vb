Imports AlreVia.ADtest
Imports AlreVia.Controls

''' <summary>
''' ADtest's jobs through HauptForm and AlreViaController on the device stand-in.
''' </summary>
Public Class ADtestTests

    <Theory>
    <InlineData(AlreViaSystemType.GoldIII, "ADtest - Gold III")>
    <InlineData(AlreViaSystemType.GoldII, "ADtest - Gold II")>
    <InlineData(AlreViaSystemType.GoldRevB, "ADtest - Gold")>
    <InlineData(AlreViaSystemType.Light16RevB, "ADtest - Light16")>
    <InlineData(AlreViaSystemType.XA20RevA, "ADtest - X-A20-M1")>
    Public Sub EachTypeBootsToConnected(type As AlreViaSystemType, title As String)
        Using form = Started(type)
            Assert.Equal("Connected", form.InfoToolStripStatusLabel.Text)
            Assert.Equal(type, form.alreviaController.AlreViaSystemTypeAktuell)
            Assert.StartsWith(title, form.Text)
            Assert.Equal(type = AlreViaSystemType.Light16RevB, form.DioLight16.Visible)
        End Using
    End Sub

End Class
