Imports System.Text.Json

''' <summary>The lists that LoadAjax gives while typing, and loading a report template.</summary>
Public Class PickerTests
    ''' <summary>
    ''' The study used for the template postbacks.
    ''' </summary>
    Const StudyA As String = "PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001"

    Public Sub New()
        Db.Reset()
    End Sub

    ''' <summary>
    ''' Wraps the arguments as paramData, which is the shape LoadAjax takes, and returns the HTML
    ''' list it gives back.
    ''' </summary>
    Private Shared Function List(site As Site, args As Object) As String
        Return site.CallMethod("LoadAjax", New With {.paramData = args}).GetString()
    End Function

    <Fact>
    Public Sub AListShowsTheMatchingRowsWithTheTypedPartMarked()
        ' The filter "two" matches the stored "Two" regardless of case, and the matched part is
        ' marked with the stored casing kept.
        Dim html = List(New Site(), New With {.Type = "Radiologist", .sFilter = "two"})
        ' Each entry calls InsertRadiolgist with the name and the doctor code, which the page
        ' script uses when the entry is picked.
        Assert.Contains("InsertRadiolgist('Radiologist Two','D2');", html)
        Assert.Contains("Radiologist <span style='color:red'>Two</span>", html)
        Assert.DoesNotContain("Radiologist One", html)
    End Sub

    <Fact>
    Public Sub NoMatchSaysNoDataFoundAndNoSessionSaysSessionExpired()
        ' The medicine list also takes a doctor and a patient; a filter with no match gives "No
        ' Data Found".
        Assert.Contains("No Data Found", List(New Site(), New With {.Type = "Medicines", .sFilter = "zzz", .DocCode = "D1", .Ptno = "PT0001"}))
        ' Without a session the list gives "Session Expired" instead of results.
        Assert.Contains("Session Expired", List(New Site(user:=Nothing), New With {.Type = "Radiologist", .sFilter = "ra"}))
    End Sub

    <Fact>
    Public Sub ReportTemplatesAreFilteredByTypeAndProcedureThenByTypeAlone()
        Dim site As New Site()
        ' Type X-RAY with procedure RD001 matches template 1 only.
        Dim both = List(site, New With {.Type = "FormName", .sFilter = "", .DataType = "X-RAY", .procedure = "RD001"})
        Assert.Contains("InsertForm('Chest PA Normal','1');", both)
        Assert.DoesNotContain("InsertForm('USG", both)
        ' With --All-- as the type, only the procedure filters the templates, so RD002 gives
        ' template 2 alone.
        Dim procedureOnly = List(site, New With {.Type = "FormName", .sFilter = "", .DataType = "--All--", .procedure = "RD002"})
        Assert.Contains("InsertForm('USG Abdomen Normal','2');", procedureOnly)
        Assert.DoesNotContain("Chest PA", procedureOnly)
        ' RD999 has no templates, so the list falls back to the type alone and gives template 2.
        Dim typeOnly = List(site, New With {.Type = "FormName", .sFilter = "", .DataType = "USG", .procedure = "RD999"})
        Assert.Contains("InsertForm('USG Abdomen Normal','2');", typeOnly)
        Assert.DoesNotContain("Chest PA", typeOnly)
    End Sub

    <Fact>
    Public Sub EquipmentIsFilteredByTheProcedureUnlessAllAreAsked()
        Dim site As New Site()
        ' With AllData "N" only the equipment of procedure RD001 is listed; with "Y" all of it is
        ' listed.
        Dim forProcedure = List(site, New With {.Type = "Machine", .sFilter = "", .PdCode = "RD001", .AllData = "N"})
        Assert.Contains("'EQ1'", forProcedure)
        Assert.DoesNotContain("'EQ2'", forProcedure)
        Assert.Contains("'EQ2'", List(site, New With {.Type = "Machine", .sFilter = "", .PdCode = "RD001", .AllData = "Y"}))
    End Sub

    <Fact>
    Public Sub AnHtmlTemplateLoadsAsStored()
        Dim site As New Site()
        Dim page = site.Open(StudyA)
        ' The __btnLoad postback loads the template picked in hdnReportId into both editors.
        page = site.PostBack(page, "__btnLoad", New Dictionary(Of String, String) From {{"hdnReportId", "1"}, {"txtReportNameEdit", "Chest PA Normal"}})
        Assert.StartsWith("<p><strong>CHEST PA VIEW</strong></p>", page.Field("ckFormContent"))
        Assert.Equal("<p>Normal chest radiograph.</p>", page.Field("txtImpression"))
    End Sub

    <Fact>
    Public Sub AnRtfTemplateIsConvertedAndTheImpressionStaysEmptyWhenHidden()
        ' Sets the flag that hides the impression for every row of the parameter table.
        Db.Execute("UPDATE radparameter SET RPC_HIDEIMPRESSION = 'Y'")
        Dim site As New Site()
        Dim page = site.Open("PdCode=RD003&BmcSlno=B1003&bmcCnt=1&PtNo=PT0002")
        ' Template 3 is RTF; it is converted to HTML and, with the impression hidden, the posted
        ' empty impression stays empty.
        page = site.PostBack(page, "__btnLoad", New Dictionary(Of String, String) From {{"hdnReportId", "3"}, {"txtImpression", ""}})
        Assert.Contains("<strong>CT BRAIN (PLAIN)</strong>", page.Field("ckFormContent"))
        Assert.DoesNotContain("\rtf", page.Field("ckFormContent"))
        Assert.Equal("", page.Field("txtImpression"))
    End Sub
End Class
