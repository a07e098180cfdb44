Imports OpenQA.Selenium

''' <summary>What the page script does in a browser: pickers, dialogs and the rows' partial postbacks.</summary>
Public Class BrowserTests
    Implements IDisposable
    ''' <summary>
    ''' One signed-in browser per test, made after the reset in the constructor.
    ''' </summary>
    Private ReadOnly browser As Browser

    Public Sub New()
        Db.Reset()
        browser = New Browser()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test, even when the test fails, so no browser is left
        ' running.
        browser.Dispose()
    End Sub

    <Fact>
    Public Sub PickingATemplateFromTheListFillsTheReportEditor()
        browser.Open("PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001")
        ' Typing "ch" into the report name box makes the page script fill divAutoComplete with the
        ' matching templates.
        browser.Driver.FindElement(By.Id("txtReportNameEdit")).SendKeys("ch")
        browser.WaitFor("$('#divAutoComplete a:visible').length > 0")
        Assert.Contains("Chest PA Normal", browser.Driver.FindElement(By.Id("divAutoComplete")).Text)
        ' Clicking the first entry loads that template into the report editor and sets hdnReportId
        ' to the template's id, 1 here.
        browser.Driver.FindElement(By.CssSelector("#divAutoComplete a")).Click()
        browser.WaitFor("CKEDITOR.instances.ckFormContent.getData().indexOf('CHEST PA VIEW') >= 0")
        Assert.Equal("1", CStr(browser.Script("return $('#hdnReportId').val();")))
    End Sub

    <Fact>
    Public Sub ANameWithQuotesAndMarkupIsPickedAsStored()
        ' In SQL the single quote is doubled and in VB the double quotes are doubled, so the
        ' stored name holds both kinds of quote and a markup tag.
        Db.Execute("UPDATE doctor SET DOC_NAME = 'Radiologist ""Two"" O''Neil <b>x</b>' WHERE DO_CODE = 'D2'")
        browser.Open("PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001")
        ' The box is emptied first, so the list is filtered by "two" alone and not by a prefilled
        ' name.
        browser.Script("$('#txtRadiolgist').val('');")
        browser.Driver.FindElement(By.Id("txtRadiolgist")).SendKeys("two")
        browser.WaitFor("$('#divAutoComplete a:visible').length > 0")
        browser.Driver.FindElement(By.CssSelector("#divAutoComplete a")).Click()
        ' The name comes back character for character, with its quotes kept and its tags not
        ' turned into markup.
        Assert.Equal("Radiologist ""Two"" O'Neil <b>x</b>", CStr(browser.Script("return $('#txtRadiolgist').val();")))
        Assert.Equal("D2", CStr(browser.Script("return $('#hidRadiologist').val();")))
    End Sub

    <Fact>
    Public Sub TheSavedReportIsEditedFormattedAndSavedAsHtml()
        browser.Open("PdCode=RD002&BmcSlno=B1002&bmcCnt=1&PtNo=PT0001&ScanNo=1")
        ' Both CKEditor instances must report ready before their content or toolbars can be read.
        browser.WaitFor("window.CKEDITOR && CKEDITOR.instances.ckFormContent && CKEDITOR.instances.ckFormContent.status == 'ready' && CKEDITOR.instances.txtImpression.status == 'ready'")
        Assert.Equal("USG ABDOMEN", CStr(browser.Script("return CKEDITOR.instances.ckFormContent.document.findOne('strong').getText();")))
        ' The impression editor has the toolbar the page sets, with the buttons of the plugins it names.
        Assert.Equal(0L, browser.Script("return $('#cke_ckFormContent .cke_button__textcolor').length;"))
        ' Only the impression editor gets the text colour button; the report editor's toolbar has
        ' none.
        Assert.Equal(1L, browser.Script("return $('#cke_txtImpression .cke_button__textcolor').length;"))
        ' Puts the caret at the end of the report, so the new paragraph is added after the saved
        ' text rather than before it.
        browser.Script("var e = CKEDITOR.instances.ckFormContent; e.focus(); var r = e.createRange(); r.moveToElementEditEnd(e.editable()); r.select();")
        ' The editable body lives inside the editor's iframe, so the driver has to switch into
        ' that frame to type.
        Dim editable = browser.Driver.SwitchTo().Frame(browser.Driver.FindElement(By.CssSelector("#cke_ckFormContent iframe"))).FindElement(By.TagName("body"))
        editable.SendKeys(Keys.Enter & "Second paragraph")
        ' Switching back is needed before the save button in the main document can be found.
        browser.Driver.SwitchTo().DefaultContent()
        browser.Driver.FindElement(By.Id("btnSave")).Click()
        browser.WaitFor("$('#divShowError:visible').text().indexOf('Data Saved Successfully') >= 0")
        Dim stored = CStr(Db.Query("SELECT SCANDATA FROM scanresult WHERE SCAN_NO = 1").Rows(0)(0))
        Assert.Contains("<strong>USG ABDOMEN</strong>", stored)
        ' The typed paragraph is stored as the last element of the HTML, with only whitespace
        ' after it.
        Assert.Matches("<p>Second paragraph</p>\s*$", stored)
        ' The partial postback renders the textarea anew and the editor is made again with the saved text.
        browser.WaitFor("CKEDITOR.instances.ckFormContent.status == 'ready' && CKEDITOR.instances.ckFormContent.getData().indexOf('Second paragraph') >= 0")
        ' The impression editor, rebuilt after the postback, still gets its extra toolbar button.
        browser.WaitFor("$('#cke_txtImpression .cke_button__textcolor').length == 1")
    End Sub
End Class
