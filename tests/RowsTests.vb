''' <summary>Contrast agent, film and medicine rows, through the page's postbacks.</summary>
Public Class RowsTests
    ''' <summary>
    ''' StudyA has no saved result, so its repeaters start with no rows.
    ''' </summary>
    Const StudyA As String = "PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001"
    ''' <summary>
    ''' StudyB opens saved scan 1, which already holds one contrast row (CN001), one film row and
    ''' one medicine row.
    ''' </summary>
    Const StudyB As String = "PdCode=RD002&BmcSlno=B1002&bmcCnt=1&PtNo=PT0001&ScanNo=1"
    ''' <summary>
    ''' Built per test, since xUnit makes a new instance for each one.
    ''' </summary>
    Private ReadOnly site As New Site()

    Public Sub New()
        Db.Reset()
    End Sub

    ''' <summary>Fills the entry row of a repeater with the given control values and presses one of its buttons.</summary>
    Private Function Press(page As WebPage, repeater As String, button As String, Optional entry As Dictionary(Of String, String) = Nothing, Optional row As Integer = -1) As WebPage
        ' Keys are the posted control names, so the values land in that repeater's entry row.
        Dim changes As New Dictionary(Of String, String)
        If entry IsNot Nothing Then
            For Each kv In entry
                ' Without a row index, Name gives the name of the control in the entry row.
                changes(page.Name(repeater, kv.Key)) = kv.Value
            Next
        End If
        ' Row -1 is kept for the entry row's own buttons, as imgAdd and imgclear are pressed here;
        ' a listed row passes its index, counted among the shown rows.
        Return site.PostBack(page, page.Name(repeater, button, row), changes)
    End Function

    ''' <summary>
    ''' Builds the contrast entry from the code in the hidden field, the shown name and the reaction
    ''' value.
    ''' </summary>
    Private Shared Function Contrast(code As String, name As String, reaction As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"hidContrastAgent", code}, {"txtContrastAgent", name}, {"CmbReaction", reaction}}
    End Function

    <Fact>
    Public Sub ContrastRowsAreAddedEditedAndDeleted()
        Dim page = site.Open(StudyA)
        page = Press(page, "rptContrastDetails", "imgAdd", Contrast("CN001", "Iohexol (Omnipaque 350)", "N"))
        page = Press(page, "rptContrastDetails", "imgAdd", Contrast("CN002", "Gadobutrol (Gadovist)", "N"))
        Assert.Equal({"CN001", "CN002"}, page.Rows("rptContrastDetails", "hidContrastPdCode"))
        ' Each row postback sends the script that reopens the tab holding the rows.
        Assert.Contains("loadTabs();Tab2Selection();", page.Html)

        ' Editing row 0 copies CN001 into the entry row and disables its name box.
        page = Press(page, "rptContrastDetails", "imgEdit", row:=0)
        Assert.Equal("CN001", page.Field(page.Name("rptContrastDetails", "hidContrastAgent")))
        Assert.Matches("<input[^>]*name=""rptContrastDetails\$ctl\d+\$txtContrastAgent""[^>]*disabled", page.Html)
        ' The name box is disabled, so no name is posted; the add updates CN001 in place, which is
        ' why the first row now shows reaction Y.
        page = Press(page, "rptContrastDetails", "imgAdd", New Dictionary(Of String, String) From {{"hidContrastAgent", "CN001"}, {"CmbReaction", "Y"}})
        Assert.Equal({"Y", "N"}, page.Rows("rptContrastDetails", "hidReaction"))

        ' Deleting the second row leaves only CN001.
        page = Press(page, "rptContrastDetails", "imgDelete", row:=1)
        Assert.Equal({"CN001"}, page.Rows("rptContrastDetails", "hidContrastPdCode"))
        ' Clear empties the entry row's code.
        page = Press(page, "rptContrastDetails", "imgclear")
        Assert.Equal("", page.Field(page.Name("rptContrastDetails", "hidContrastAgent")))
    End Sub

    <Fact>
    Public Sub AnEmptyPickAndADuplicateAreRefused()
        Dim page = site.Open(StudyA)
        ' A typed name with no picked code is refused, and so is an empty film code.
        page = Press(page, "rptContrastDetails", "imgAdd", Contrast("", "Iohexol", "N"))
        Assert.Contains("ShowError('Warning','Please Select a Valid Contrast Agent');", page.Html)
        page = Press(page, "rptFilimDetails", "imgAdd", New Dictionary(Of String, String) From {{"hidFilimCode", ""}})
        Assert.Contains("ShowError('Warning','Please Select a Valid Film');", page.Html)
        ' The second add of CN001 is refused as a duplicate, and the list keeps one row.
        page = Press(page, "rptContrastDetails", "imgAdd", Contrast("CN001", "Iohexol (Omnipaque 350)", "N"))
        page = Press(page, "rptContrastDetails", "imgAdd", Contrast("CN001", "Iohexol (Omnipaque 350)", "N"))
        Assert.Contains("ShowError('Warning','Contrast Agent Already added');", page.Html)
        Assert.Equal({"CN001"}, page.Rows("rptContrastDetails", "hidContrastPdCode"))
    End Sub

    <Fact>
    Public Sub ADeletedSavedRowStaysHiddenWhileADeletedNewRowIsDropped()
        Dim page = site.Open(StudyB)
        Assert.Equal({"CN001"}, page.Rows("rptContrastDetails", "hidContrastPdCode"))
        ' The saved row is hidden rather than removed, so none is shown.
        page = Press(page, "rptContrastDetails", "imgDelete", row:=0)
        Assert.Empty(page.Rows("rptContrastDetails", "hidContrastPdCode"))
        ' A new row is added after the hidden saved row.
        page = Press(page, "rptContrastDetails", "imgAdd", Contrast("CN002", "Gadobutrol (Gadovist)", "N"))
        ' The hidden saved row still holds the first place in the list.
        Assert.Equal("rptContrastDetails$ctl02$hidContrastPdCode", page.Name("rptContrastDetails", "hidContrastPdCode", 0))
        ' Deleting the new row drops it for good: adding again still gives ctl02, so no hidden
        ' rows pile up for new ones.
        page = Press(page, "rptContrastDetails", "imgDelete", row:=0)
        page = Press(page, "rptContrastDetails", "imgAdd", Contrast("CN002", "Gadobutrol (Gadovist)", "N"))
        Assert.Equal("rptContrastDetails$ctl02$hidContrastPdCode", page.Name("rptContrastDetails", "hidContrastPdCode", 0))
    End Sub

    <Fact>
    Public Sub FilmRowsAreAddedEditedAndDeleted()
        Dim page = site.Open(StudyA)
        ' Two films with 2 used and 0 wasted each.
        For Each film In {({"FL01", "8 x 10 inch"}), ({"FL02", "10 x 12 inch"})}
            page = Press(page, "rptFilimDetails", "imgAdd", New Dictionary(Of String, String) From {
                {"hidFilimCode", film(0)}, {"txtFilim", film(1)}, {"txtnoFilmUsed", "2"}, {"txtnoFilmWasted", "0"}})
        Next
        Assert.Equal({"8 x 10 inch", "10 x 12 inch"}, page.Rows("rptFilimDetails", "hidFilimName"))
        ' Editing row 1 copies FL02 into the entry row.
        page = Press(page, "rptFilimDetails", "imgEdit", row:=1)
        Assert.Equal("FL02", page.Field(page.Name("rptFilimDetails", "hidFilimCode")))
        ' With the name disabled, only code and counts are posted; the add replaces row 1 in
        ' place, giving used counts 2 and 3.
        page = Press(page, "rptFilimDetails", "imgAdd", New Dictionary(Of String, String) From {
            {"hidFilimCode", "FL02"}, {"txtnoFilmUsed", "3"}, {"txtnoFilmWasted", "1"}})
        Assert.Equal({"2", "3"}, page.Rows("rptFilimDetails", "hidFilimUsed"))
        ' Deleting row 0 leaves the second film.
        page = Press(page, "rptFilimDetails", "imgDelete", row:=0)
        Assert.Equal({"10 x 12 inch"}, page.Rows("rptFilimDetails", "hidFilimName"))
        Assert.Contains("loadTabs();Tab2Selection();", page.Html)
    End Sub

    <Fact>
    Public Sub MedicineRowsAreAddedEditedAndDeleted()
        Dim page = site.Open(StudyA)
        ' Two medicines with the remark IV.
        For Each item In {({"IT001", "INJ. BUSCOPAN 20MG"}), ({"IT002", "TAB. PARACETAMOL 500MG"})}
            page = Press(page, "RptMedication", "imgAdd", New Dictionary(Of String, String) From {
                {"hidMedicineCode", item(0)}, {"txtMedicineName", item(1)}, {"txtMedremarks", "IV"}})
        Next
        Assert.Equal({"IT001", "IT002"}, page.Rows("RptMedication", "hidITMedicineCode"))
        ' Editing row 0 and adding again changes its remark to IM and keeps the row order.
        page = Press(page, "RptMedication", "imgEdit", row:=0)
        page = Press(page, "RptMedication", "imgAdd", New Dictionary(Of String, String) From {
            {"hidMedicineCode", "IT001"}, {"txtMedremarks", "IM"}})
        Assert.Equal({"IM", "IV"}, page.Rows("RptMedication", "hidItRemarks"))
        ' After clear the entry row is no longer in edit mode, so adding IT002 again is a
        ' duplicate and is refused.
        page = Press(page, "RptMedication", "imgclear")
        page = Press(page, "RptMedication", "imgAdd", New Dictionary(Of String, String) From {{"hidMedicineCode", "IT002"}, {"txtMedicineName", "TAB. PARACETAMOL 500MG"}})
        Assert.Contains("ShowError('Warning','Medicine Already added');", page.Html)
        ' Deleting row 1 leaves only IT001.
        page = Press(page, "RptMedication", "imgDelete", row:=1)
        Assert.Equal({"IT001"}, page.Rows("RptMedication", "hidITMedicineCode"))
        Assert.Contains("loadTabs();Tab2Selection();", page.Html)
    End Sub

    <Fact>
    Public Sub ClearEndsEditModeAndAReAddedSavedRowIsEditedInPlace()
        ' Both entries are reused for the refused and the accepted adds below.
        Dim film As New Dictionary(Of String, String) From {{"hidFilimCode", "FL01"}, {"txtFilim", "8 x 10 inch"}, {"txtnoFilmUsed", "5"}}
        Dim medicine As New Dictionary(Of String, String) From {{"hidMedicineCode", "IT001"}, {"txtMedicineName", "INJ. BUSCOPAN 20MG"}, {"txtMedremarks", "IV"}}
        Dim page = site.Open(StudyB)
        ' Clear after edit ends edit mode, so the name box is enabled again.
        page = Press(page, "rptFilimDetails", "imgEdit", row:=0)
        page = Press(page, "rptFilimDetails", "imgclear")
        Assert.DoesNotMatch("<input[^>]*name=""rptFilimDetails\$ctl\d+\$txtFilim""[^>]*disabled", page.Html)
        ' FL01 is still a saved row, so adding it again is refused.
        page = Press(page, "rptFilimDetails", "imgAdd", film)
        Assert.Contains("ShowError('Warning','Film Already added');", page.Html)
        ' Once the saved FL01 row is deleted, adding FL01 again is allowed.
        page = Press(page, "rptFilimDetails", "imgDelete", row:=0)
        page = Press(page, "rptFilimDetails", "imgAdd", film)
        ' Editing the re-added row and saving it posts only the code and the new count.
        page = Press(page, "rptFilimDetails", "imgEdit", row:=0)
        ' In edit mode the name box is disabled, so the browser posts no name.
        page = Press(page, "rptFilimDetails", "imgAdd", New Dictionary(Of String, String) From {{"hidFilimCode", "FL01"}, {"txtnoFilmUsed", "6"}})
        Assert.DoesNotContain("Error on add or edit filim details", page.Html)
        ' The update is done in place without an error, and one row remains with used count 6.
        Assert.Equal({"6"}, page.Rows("rptFilimDetails", "hidFilimUsed"))

        ' The same steps for the saved medicine: clear ends edit mode, a duplicate is refused, and
        ' a deleted then re-added row is edited in place.
        page = Press(page, "RptMedication", "imgEdit", row:=0)
        page = Press(page, "RptMedication", "imgclear")
        page = Press(page, "RptMedication", "imgAdd", medicine)
        Assert.Contains("ShowError('Warning','Medicine Already added');", page.Html)
        page = Press(page, "RptMedication", "imgDelete", row:=0)
        page = Press(page, "RptMedication", "imgAdd", medicine)
        page = Press(page, "RptMedication", "imgEdit", row:=0)
        page = Press(page, "RptMedication", "imgAdd", New Dictionary(Of String, String) From {{"hidMedicineCode", "IT001"}, {"txtMedremarks", "IM"}})
        ' One medicine row remains, with the remark changed to IM.
        Assert.Equal({"IM"}, page.Rows("RptMedication", "hidItRemarks"))
    End Sub
End Class
