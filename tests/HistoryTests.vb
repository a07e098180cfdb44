Imports System.Text.RegularExpressions
Imports OpenQA.Selenium

''' <summary>Assigned radiologists, previous results and the edit history.</summary>
Public Class HistoryTests
    ''' <summary>
    ''' Built per test, since xUnit makes a new instance for each one.
    ''' </summary>
    Private ReadOnly site As New Site()

    Public Sub New()
        Db.Reset()
    End Sub

    ''' <summary>
    ''' LoadRadiologist takes a doctor code, a bill, the count "1" and a procedure, and returns HTML
    ''' with one checkbox per radiologist.
    ''' </summary>
    Private Function Radiologists(doCode As String, bmcSlno As String, pdCode As String) As String
        Return site.CallMethod("LoadRadiologist", New With {.docode = doCode, .bmcslno = bmcSlno, .bmccnt = "1", .pdcode = pdCode}).GetString()
    End Function

    Private Shared Function Checked(html As String) As List(Of String)
        ' Collects the data-docode of each checkbox that is checked; it depends on the exact order
        ' and quoting of the attributes in the returned markup.
        Return Regex.Matches(html, "checked='checked' class='chkDoctor' data-docode='(\w+)'").Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    <Fact>
    Public Sub AssignedRadiologistsAreCheckedWhenResultDoctorsElseTheGivenDoctor()
        ' B1001 has no saved result, so the given doctor D2 is the one that comes back checked.
        Dim withoutResult = Radiologists("D2", "B1001", "RD001")
        Assert.Contains("Radiologist One", withoutResult)
        Assert.Equal({"D2"}, Checked(withoutResult))
        ' B1002 has a saved result, so its doctor D1 is checked even though D2 is passed in.
        Assert.Equal({"D1"}, Checked(Radiologists("D2", "B1002", "RD002")))
        ' An unknown bill gives an empty string rather than an empty list.
        Assert.Equal("", Radiologists("D1", "B9999", "RD001"))
    End Sub

    <Fact>
    Public Sub PreviousResultsListOnlyOtherVerifiedResults()
        ' Asked for scan 0, PT0001's list holds verified scan 1; asked for scan 1, the list is
        ' empty, because a result never lists itself, and PT0002 has none to list.
        Dim html = site.CallMethod("LoadPreviousResult", New With {.ptno = "PT0001", .scanno = "0"}).GetString()
        Assert.Contains("USG Abdomen", html)
        Assert.Contains("data-scanno='1'", html)
        Assert.Equal("", site.CallMethod("LoadPreviousResult", New With {.ptno = "PT0001", .scanno = "1"}).GetString())
        Assert.Equal("", site.CallMethod("LoadPreviousResult", New With {.ptno = "PT0002", .scanno = "0"}).GetString())
    End Sub

    <Fact>
    Public Sub EditHistoryListsEachSaveAndShowsOneVersion()
        ' An empty LogDate returns the list of saves; a given LogDate returns the text saved at
        ' that time.
        Dim history = Function(logDate As String) site.CallMethod("LoadEditedVersions", New With {.PdCode = "RD001", .bmcSlno = "B1001", .BmcCnt = "1", .pt_no = "PT0001", .LogDate = logDate}).GetString()
        ' Before any save the history is empty.
        Assert.Equal("", history(""))
        Dim page = site.Open("PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001")
        ' The first save posts no chkVerified, so it is stored as not verified.
        page = site.PostBack(page, "btnSave", New Dictionary(Of String, String) From {{"ckFormContent", "<p>Version one</p>"}})
        ' Keeps the two saves more than a second apart, so each one gets its own data-logdate to
        ' be fetched by.
        Threading.Thread.Sleep(1100)
        site.PostBack(page, "btnSave", New Dictionary(Of String, String) From {{"ckFormContent", "<p>Version two</p>"}, {"chkVerified", "on"}})
        Dim list = history("")
        Assert.Contains("Radiologist One", list)
        ' Each listed save, by its date, shows its own text and status.
        Dim statuses = Regex.Matches(list, "data-logdate='([^']+)'>\s*<td>\d+</td>\s*<td>[^<]*</td>\s*<td>([^<]*)</td>").
            ToDictionary(Function(m) history(m.Groups(1).Value), Function(m) m.Groups(2).Value)
        Assert.Equal(New Dictionary(Of String, String) From {{"<p>Version one</p>", "Not Verified"}, {"<p>Version two</p>", "Verified"}}, statuses)
    End Sub

    <Fact>
    Public Sub TheAssignedRadiologistsDialogStoresTheChoice()
        Using browser As New Browser()
            browser.Open("PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001")
            browser.Driver.FindElement(By.Id("btnAssign")).Click()
            ' The dialog lists two radiologists before any choice is made.
            browser.WaitFor("$('#divRadiologist .chkDoctor').length == 2")
            ' The check-all box ticks both radiologists.
            browser.Driver.FindElement(By.CssSelector("#divRadiologist .ChkAll")).Click()
            ' Only the visible OK button is clicked, because other dialogs' button panes can exist
            ' on the page while hidden.
            browser.Driver.FindElements(By.CssSelector(".ui-dialog-buttonpane button")).First(Function(b) b.Displayed AndAlso b.Text = "OK").Click()
            ' Waits for the hidden field to move away from the single preselected D1.
            browser.WaitFor("$('#hdnAssignedDocode').val() != 'D1'")
            Assert.Equal("D1,D2", CStr(browser.Script("return $('#hdnAssignedDocode').val();")))
        End Using
    End Sub
End Class
