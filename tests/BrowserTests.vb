Imports OpenQA.Selenium

''' <summary>What the page script does in a browser: pickers, dialogs and the rows' partial postbacks.</summary>
Public Class BrowserTests
    Implements IDisposable
    Private ReadOnly browser As Browser

    Public Sub New()
        Db.Reset()
        browser = New Browser()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        browser.Dispose()
    End Sub

    <Fact>
    Public Sub PickingATemplateFromTheListFillsTheReportEditor()
        browser.Open("PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001")
        browser.Driver.FindElement(By.Id("txtReportNameEdit")).SendKeys("ch")
        browser.WaitFor("$('#divAutoComplete a:visible').length > 0")
        Assert.Contains("chest PA Normal", browser.Driver.FindElement(By.Id("divAutoComplete")).Text)
        browser.Driver.FindElement(By.CssSelector("#divAutoComplete a")).Click()
        browser.WaitFor("$('#ckFormContent').val().indexOf('CHEST PA VIEW') >= 0")
        Assert.Equal("1", CStr(browser.Script("return $('#hdnReportId').val();")))
    End Sub
End Class
