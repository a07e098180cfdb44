Imports System.Text.RegularExpressions

''' <summary>Preview and print of the saved result.</summary>
Public Class PreviewTests
    ''' <summary>
    ''' Runs before each test, so nothing saved by another test reaches these ones.
    ''' </summary>
    Public Sub New()
        Db.Reset()
    End Sub

    <Fact>
    Public Sub PreviewShowsTheSavedReport()
        Dim site As New Site()
        Dim page = site.Open("PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001")
        ' A save has to come first, because the preview shows only saved data.
        page = site.PostBack(page, "btnSave", New Dictionary(Of String, String) From {{"ckFormContent", "<p>Report to print</p>"}, {"txtImpression", "<p>Printed impression</p>"}})
        ' The __btnPrint postback answers with a script call to PrintPreview that carries the
        ' preview URL.
        page = site.PostBack(page, "__btnPrint")
        Dim url = Regex.Match(page.Html, "PrintPreview\('([^']+)'\);").Groups(1).Value
        Assert.Equal("RadiologyResultPrintPreview.aspx?Page=ResultPreview&PrintStat=N&BmcSlno=B1001&BmcCnt=1", url)
        ' The URL is relative to the Radiology folder of the site.
        Dim preview = site.Http.GetStringAsync(Site.Root & "Radiology/" & url).Result
        Assert.Contains("<p>Report to print</p>", preview)
        Assert.Contains("<p>Printed impression</p>", preview)
        Assert.Contains("BL/1001", preview)
        ' The preview page asks the browser to print itself.
        Assert.Contains("window.print()", preview)
    End Sub

    <Fact>
    Public Sub WithoutPrintDataThePreviewSaysSo()
        ' After the constructor's reset B1001 has nothing saved, so the preview says there is
        ' nothing to print.
        Dim preview = New Site().Http.GetStringAsync(Site.Root & "Radiology/RadiologyResultPrintPreview.aspx?Page=ResultPreview&PrintStat=N&BmcSlno=B1001&BmcCnt=1").Result
        Assert.Contains("No data to print.", preview)
    End Sub
End Class
