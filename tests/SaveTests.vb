''' <summary>Saving the result, autosave and the lock check.</summary>
Public Class SaveTests
    Const StudyA As String = "PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001"
    Const StudyB As String = "PdCode=RD002&BmcSlno=B1002&bmcCnt=1&PtNo=PT0001&ScanNo=1"
    ''' <summary>
    ''' Every test that uses this field is signed in as user U1, doctor D1, because Site's optional
    ''' arguments default to those values.
    ''' </summary>
    Private ReadOnly site As New Site()

    Public Sub New()
        ' xUnit builds a new instance for each test, so each test starts from the schema and
        ' sample rows loaded fresh. Site.vb turns off parallel test runs because all tests share
        ' this one database.
        Db.Reset()
    End Sub

    ''' <summary>
    ''' The fields the page would post are copied, and the given changes are applied on top; a
    ''' change whose value is Nothing removes that field from the post.
    ''' </summary>
    Private Function Save(page As WebPage, Optional changes As Dictionary(Of String, String) = Nothing) As WebPage
        Return site.PostBack(page, "btnSave", changes)
    End Function

    ''' <summary>
    ''' Returns an empty table when no result has been saved for the slip yet.
    ''' </summary>
    Private Shared Function Scans(bmcSlno As String) As DataTable
        Return Db.Query("SELECT * FROM scanresult WHERE BMC_SLNO = '" & bmcSlno & "'")
    End Function

    <Fact>
    Public Sub ANewResultIsSavedThenUpdatedInPlace()
        Dim page = site.Open(StudyA)
        ' Only these fields differ from what the page posts on its own; radiologist and equipment
        ' keep the page's values.
        page = Save(page, New Dictionary(Of String, String) From {
            {"ckFormContent", "<p>First text</p>"}, {"txtImpression", "<p>Normal.</p>"}, {"hdnReportId", "1"},
            {"txtReportNameEdit", "Chest PA Normal"}, {"txtCount", "2"}, {"chkProvResult", "on"}, {"hdnAssignedDocode", "D2"}})
        Assert.Contains("ShowError('Info','Data Saved Successfully ');", page.Html)
        Dim scan = Scans("B1001")
        Assert.Equal(1, scan.Rows.Count)
        Assert.Equal("<p>First text</p>", CStr(scan.Rows(0)("SCANDATA")))
        ' With the provisional box posted as "on", the result is stored as "P" and not as
        ' verified.
        Assert.Equal("P", CStr(scan.Rows(0)("SCAN_CHECKED")))
        ' EQ1 was never sent as a change, so it comes from the equipment value already on the
        ' page.
        Assert.Equal("EQ1", CStr(scan.Rows(0)("SRC_EQCODE")))
        Assert.Equal(2, CInt(scan.Rows(0)("SCN_REPEATCOUNT")))
        ' The signed-in doctor D1 and the assigned D2 are both linked. Ordering inside
        ' GROUP_CONCAT makes the check independent of the order the rows were inserted.
        Assert.Equal("D1,D2", CStr(Db.Query("SELECT GROUP_CONCAT(DO_CODE ORDER BY DO_CODE) AS d FROM scanresultdoctor WHERE SCAN_NO = " & scan.Rows(0)("SCAN_NO").ToString()).Rows(0)("d")))
        Assert.Equal("<p>First text</p>", page.Field("ckFormContent"))
        Assert.False(page.Attr("btnPrint").ContainsKey("disabled"))

        ' Posting back the page returned by the first save carries its state, so this updates the
        ' existing row instead of adding a second one.
        page = Save(page, New Dictionary(Of String, String) From {{"ckFormContent", "<p>Second text</p>"}})
        scan = Scans("B1001")
        Assert.Equal(1, scan.Rows.Count)
        Assert.Equal("<p>Second text</p>", CStr(scan.Rows(0)("SCANDATA")))
        ' Each save adds one version row, giving two after two saves.
        Assert.Equal(2, Db.Query("SELECT * FROM scanresultversion WHERE SCAN_NO = " & scan.Rows(0)("SCAN_NO").ToString()).Rows.Count)
        ' Opened again from its URL, the page finds the saved result.
        Assert.Equal("<p>Second text</p>", New Site().Open(StudyA).Field("ckFormContent"))
    End Sub

    <Fact>
    Public Sub ContrastFilmAndMedicineRowsAreStoredAndRemovedSavedRowsDeleted()
        Dim page = site.Open(StudyB)
        ' Row index 0 picks the first contrast row's delete button by sorted posted name; pressing
        ' an image button posts its .x and .y fields.
        page = site.PostBack(page, page.Name("rptContrastDetails", "imgDelete", 0))
        ' With no row index, Name picks the last row, which is the entry row. Its fields are
        ' filled and its add button is pressed.
        page = site.PostBack(page, page.Name("rptFilimDetails", "imgAdd"), New Dictionary(Of String, String) From {
            {page.Name("rptFilimDetails", "hidFilimCode"), "FL03"}, {page.Name("rptFilimDetails", "txtFilim"), "14 x 17 inch"},
            {page.Name("rptFilimDetails", "txtnoFilmUsed"), "1"}, {page.Name("rptFilimDetails", "txtnoFilmWasted"), "0"}})
        page = Save(page)
        Assert.Contains("Data Saved Successfully", page.Html)
        ' The deleted contrast row is gone from the table only after Save.
        Assert.Equal(0, Db.Query("SELECT * FROM radcontrast WHERE SCAN_NO = 1").Rows.Count)
        Assert.Equal(2, Db.Query("SELECT * FROM radfilm WHERE BMC_SLNO = 'B1002'").Rows.Count)
        Assert.Equal(1, Db.Query("SELECT * FROM radmedicine WHERE BMC_SLNO = 'B1002'").Rows.Count)
        ' Saving a verified result again marks it modified.
        Assert.Equal("Y", CStr(Scans("B1002").Rows(0)("SRC_MODIFIED")))
    End Sub

    <Fact>
    Public Sub SaveRefusesWhatIsMissing()
        Dim page = site.Open(StudyA)
        ' Blanking the radiologist field is enough for the save to be refused.
        Assert.Contains("ShowError('Warning','Must select Radiologist from list');", Save(page, New Dictionary(Of String, String) From {{"hidRadiologist", ""}}).Html)
        ' These rows make report and equipment required for this department. The page is reopened
        ' so that it picks them up.
        Db.Execute("INSERT INTO mandatoryfield VALUES ('RD', 'Result Entry', 'Form_ID'), ('RD', 'Result Entry', 'SRC_EQCODE')")
        page = site.Open(StudyA)
        Assert.Contains("$('#txtReportNameEdit').addClass('Mandatory');", page.Html)
        Assert.Contains("ShowError('Warning','Must select a report from list');", Save(page).Html)
        page = Save(page, New Dictionary(Of String, String) From {{"hdnReportId", "1"}, {"txtReportNameEdit", "Chest PA Normal"}, {"hidMachineCode", ""}})
        Assert.Contains("ShowError('Warning','Must select an equipment from list');", page.Html)
        ' None of the refused saves wrote a result row.
        Assert.Equal(0, Scans("B1001").Rows.Count)
    End Sub

    <Fact>
    Public Sub WhenVerificationIsRequiredEverySaveIsVerified()
        Db.Execute("UPDATE radparameter SET RPC_RESULTVERIREQUIRED = 'Y'")
        ' Signed in as doctor D2, who is not the report's radiologist: a verified save assigns both.
        Dim other As New Site("U1", "Radiologist One", "D2")
        other.PostBack(other.Open(StudyA), "btnSave", New Dictionary(Of String, String) From {{"ckFormContent", "<p>Text</p>"}})
        Dim scan = Scans("B1001").Rows(0)
        Assert.Equal("Y", CStr(scan("SCAN_CHECKED")))
        Assert.Equal("D1,D2", CStr(Db.Query("SELECT GROUP_CONCAT(DO_CODE ORDER BY DO_CODE) AS d FROM scanresultdoctor WHERE SCAN_NO = " & scan("SCAN_NO").ToString()).Rows(0)("d")))
    End Sub

    Private Shared Function AutosaveArgs(text As String) As Object
        ' The property names become the JSON keys of the page method's arguments. ScanNo is empty
        ' while B1001 has no saved result.
        Return New With {
            .paramData = New Dictionary(Of String, String) From {
                {"DayAge", "0"}, {"monthAge", "0"}, {"YearAge", "45"}, {"EqCode", "EQ1"}, {"FormId", "1"}, {"IPNo", ""}, {"OnCall", "N"},
                {"PrevUser", ""}, {"Ptcname", "JOHN SMITH"}, {"SaCode", "SA1"}, {"PtNo", "PT0001"}, {"RadDoCode", "D1"}, {"RadOrderNo", "RO-5001"},
                {"RadResultChecked", "N"}, {"SRC_PRILIMINARY", "N"}, {"SRC_PRILIMINARYUSER", ""}, {"RadResultEntered", "Y"}, {"RefDocCode", "D3"},
                {"ScanImpression", "<p>Auto impression</p>"}, {"ScanNo", ""}, {"Sex", "M"}, {"TestRepeatCount", "0"}, {"TestRepeatRemark", ""},
                {"AnaesCode", ""}, {"IsAnaesRequired", "N"}, {"AnaesRemarks", ""}, {"AnaesDoctor", ""}, {"src_modified", ""}, {"assigneddrs", ""}},
            .sdata = text, .docode = "D1", .bmcslno = "B1001", .bmccnt = "1", .pdcode = "RD001"}
    End Function

    <Fact>
    Public Sub AutosaveStoresTheTextAndAnswersAWithoutASession()
        ' "Y" is the method's answer for a stored autosave.
        Assert.Equal("Y", site.CallMethod("SaveScanData", AutosaveArgs("<p>Autosaved</p>")).GetString())
        Assert.Equal("<p>Autosaved</p>", CStr(Scans("B1001").Rows(0)("SCANDATA")))
        Assert.Equal("<p>Auto impression</p>", CStr(Scans("B1001").Rows(0)("IMPRESSION")))
        ' user:=Nothing skips sign-in, so there is no session cookie; the method then answers "A"
        ' instead of failing.
        Assert.Equal("A", New Site(user:=Nothing).CallMethod("SaveScanData", AutosaveArgs("x")).GetString())
    End Sub

    <Fact>
    Public Sub AutosaveByAUserWhoCannotVerifyKeepsAVerifiedResultVerified()
        ' A short interval lets the open page send autosaves while the test waits.
        Db.Execute("UPDATE radparameter SET RPC_AUTOSAVEINTERVAL = 3")
        Using browser As New Browser("U2", "Radiologist Two", "D2")
            browser.Open(StudyB)
            Dim deadline = Date.Now.AddSeconds(15)
            ' Polls every half second until a second version row appears or 15 seconds pass. The
            ' asserts run either way.
            Do While Db.Query("SELECT * FROM scanresultversion WHERE SCAN_NO = 1").Rows.Count < 2 AndAlso Date.Now < deadline
                Threading.Thread.Sleep(500)
            Loop
        End Using
        Dim scan = Scans("B1002").Rows(0)
        ' The autosaving user is recorded as the one who entered it, while verification and
        ' radiologist D1 stay as they were.
        Assert.Equal("U2", CStr(scan("SCAN_ENTUSCODE")))
        Assert.Equal("Y", CStr(scan("SCAN_CHECKED")))
        Assert.Equal("D1", CStr(scan("SRC_RADDOCODE")))
    End Sub

    <Fact>
    Public Sub TheLockIsHeldOnlyByAnotherUsersDraft()
        ' CheckLock answers "T" when the slip is locked against the caller and "F" otherwise.
        Dim lockOf = Function(s As Site, slno As String, pd As String) s.CallMethod("CheckLock", New With {.paramData = New Dictionary(Of String, String) From {{"pdCode", pd}, {"bmcSlno", slno}, {"bmcCnt", "1"}}}).GetString()
        ' Per this test's name, B1004 holds another user's draft, so U1 is locked out.
        Assert.Equal("T", lockOf(site, "B1004", "RD001"))
        ' U2 gets "F" for the same slip that locks out U1.
        Assert.Equal("F", lockOf(New Site("U2", "Radiologist Two", "D2"), "B1004", "RD001"))
        ' B1001 has no saved result, so it is not locked.
        Assert.Equal("F", lockOf(site, "B1001", "RD001"))
        ' B1002's result is verified, not a draft, so it is not locked either.
        Assert.Equal("F", lockOf(site, "B1002", "RD002"))
    End Sub
End Class
