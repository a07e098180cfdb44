''' <summary>Opening a study, with and without a saved result, and the ways opening it is refused.</summary>
Public Class OpenStudyTests
    ''' <summary>
    ''' StudyA has no saved result, so the page is filled from the bill.
    ''' </summary>
    Const StudyA As String = "PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001"

    Public Sub New()
        ' Runs before every test, as xUnit builds a new instance for each.
        Db.Reset()
    End Sub

    <Fact>
    Public Sub OpensAStudyWithNoSavedResultFromTheBill()
        ' ProDesc and ClinicalInfo come from the query string; the procedure label shows ProDesc
        ' in parentheses after two spaces.
        Dim page = New Site().Open(StudyA & "&ProDesc=Urgent&ClinicalInfo=Cough")
        Assert.Equal("PT0001", page.Text("DivPtNo"))
        Assert.Equal("Mr. John Smith", page.Text("DivPtName"))
        Assert.Equal("M/45Y", page.Text("DivGenderAge"))
        Assert.Equal("BL/1001", page.Text("DivBillNo"))
        ' The expected bill date is today's date in dd/MM/yyyy.
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy"), page.Text("DivBillDate"))
        Assert.Equal("Dr. John Mathew", page.Text("DivDoctor"))
        Assert.Equal("RO-5001", page.Text("DivOrder"))
        Assert.Equal("X-Ray Chest PA  (Urgent)", page.Text("lblProcedure"))
        Assert.Equal("Cough", page.Text("lblClinicalInfo"))
        Assert.Equal("Radiologist One", page.Field("txtRadiolgist"))
        Assert.Equal("D1", page.Field("hidRadiologist"))
        Assert.Equal("EQ1", page.Field("hidMachineCode"))
        ' The type list offers X-RAY with the value DT2.
        Assert.Contains("<option value=""DT2"">X-RAY</option>", page.Html)
        Assert.Contains("USG Abdomen", page.Text("lblLinDesc"))
        ' Text returns Nothing only when the element is absent, so NotNull means the box is
        ' rendered for this user.
        Assert.NotNull(page.Text("DivPreliminary"))
        Assert.NotNull(page.Text("DivProResult"))
        ' Outside view mode the print button is rendered disabled.
        Assert.Contains("disabled", page.Attr("btnPrint").Keys)
    End Sub

    <Fact>
    Public Sub AUserWithoutRightsGetsNoPreliminaryOrProvisionalBox()
        ' U2 signs in without the rights these boxes need, so they are not rendered at all, while
        ' the rest of the page still opens.
        Dim page = New Site("U2", "Radiologist Two", "D2").Open(StudyA)
        Assert.Equal("PT0001", page.Text("DivPtNo"))
        Assert.Null(page.Text("DivPreliminary"))
        Assert.Null(page.Text("DivProResult"))
    End Sub

    <Fact>
    Public Sub OpensASavedResultWithItsRows()
        ' ScanNo=1 opens the saved result, with its report, impression and contrast, film and
        ' medicine rows.
        Dim page = New Site().Open("PdCode=RD002&BmcSlno=B1002&bmcCnt=1&PtNo=PT0001&ScanNo=1")
        Assert.Contains("<strong>USG ABDOMEN</strong>", page.Field("ckFormContent"))
        Assert.Contains("Mild hepatomegaly", page.Field("txtImpression"))
        Dim verified = page.Attr("chkVerified")
        ' A verified result has its checkbox both checked and disabled, and hdnChecked holds "Y".
        Assert.True(verified.ContainsKey("checked") AndAlso verified.ContainsKey("disabled"))
        Assert.Equal("Y", page.Field("hdnChecked"))
        Assert.Equal("Radiologist One", page.Field("txtRadiolgist"))
        Assert.Equal("Ultrasound 1", page.Field("txtMachineName"))
        ' The template name is read from the value attribute of the text box.
        Assert.Equal("USG Abdomen Normal", page.Attr("txtReportNameEdit")("value"))
        Assert.Equal("1", page.Field("txtCount"))
        Assert.Equal("Iohexol (Omnipaque 350)", page.Field("hidContrastName"))
        Assert.Equal("8 x 10 inch", page.Field("hidFilimName"))
        Assert.Equal("INJ. BUSCOPAN 20MG", page.Field("hidITMedicineName"))
    End Sub

    <Fact>
    Public Sub ASavedRtfResultIsShownAsHtmlWithItsAnaesthesiaAndMlcMark()
        ' Scan 2 was saved as RTF, and the page has to show it as HTML in both editors.
        Dim page = New Site().Open("PdCode=RD003&BmcSlno=B1003&bmcCnt=1&PtNo=PT0002&ScanNo=2")
        Dim report = page.Field("ckFormContent")
        Assert.Contains("<strong>CT BRAIN (PLAIN)</strong>", report)
        Assert.DoesNotContain("\rtf", report)
        Assert.DoesNotContain("\rtf", page.Field("txtImpression"))
        ' The anaesthesia type and anaesthetist codes come from the saved result.
        Assert.Equal("AN03", page.Field("hidAnTypeCode"))
        Assert.Equal("D4", page.Field("hdnAnesthesiologist"))
        Assert.Contains("checked", page.Attr("chkProvResult").Keys)
        Assert.Equal("MLC", page.Text("SpnMlcIndication"))
    End Sub

    <Fact>
    Public Sub WithoutASessionTheSessionAlertLinksToLogin()
        ' With no user, the site is opened without signing in, so there is no session.
        Dim page = New Site(user:=Nothing).Open(StudyA)
        ' Instead of the study, the page emits a ShowSessionAlert script whose link goes back to
        ' Login.aspx with Logout=1&Type=1.
        Assert.Contains("ShowSessionAlert('<a target=""_blank"" href=""" & Site.Root, page.Html)
        Assert.Contains("/Login.aspx?Logout=1&Type=1", page.Html)
        ' The patient box is rendered empty, not left out.
        Assert.Equal("", page.Text("DivPtNo"))
    End Sub

    <Fact>
    Public Sub AReportInProgressByAnotherUserIsNotOpened()
        ' B1004 is a report that was entered by U2, and here U1 tries to open it.
        Dim page = New Site().Open("PdCode=RD001&BmcSlno=B1004&bmcCnt=1&PtNo=PT0002")
        ' The page names the other user and leaves the patient box and report editor empty.
        Assert.Contains("ShowError('Info','Report is in progress by Radiologist Two');", page.Html)
        Assert.Equal("", page.Text("DivPtNo"))
        Assert.Equal("", page.Field("ckFormContent"))
        ' The user who entered it opens it as usual.
        Assert.Equal("PT0002", New Site("U2", "Radiologist Two", "D2").Open("PdCode=RD001&BmcSlno=B1004&bmcCnt=1&PtNo=PT0002").Text("DivPtNo"))
    End Sub

    <Fact>
    Public Sub ViewModeEnablesPreview()
        ' FromPage=V is view mode, where print is enabled and the provisional box is left out.
        Dim page = New Site().Open(StudyA & "&FromPage=V")
        Dim print = page.Attr("btnPrint")
        Assert.False(print.ContainsKey("disabled"))
        Assert.Equal("PT0001", page.Text("DivPtNo"))
        Assert.Null(page.Text("DivProResult"))
    End Sub
End Class
