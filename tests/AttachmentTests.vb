Imports System.IO
Imports System.Net.Http
Imports OpenQA.Selenium

''' <summary>Images attached through FTP, listed with their links, and deleted.</summary>
Public Class AttachmentTests
    ''' <summary>
    ''' The study most tests open, with the same procedure RD001, bill B1001 and patient PT0001 that
    ''' Upload and Delete send.
    ''' </summary>
    Const StudyA As String = "PdCode=RD001&BmcSlno=B1001&bmcCnt=1&PtNo=PT0001"
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own Site and
    ''' its own cookies.
    ''' </summary>
    Private ReadOnly site As New Site()
    ''' <summary>
    ''' These fixed bytes are sent as base64 on upload and later compared byte for byte with what
    ''' each listed link downloads.
    ''' </summary>
    Private Shared ReadOnly Image As Byte() = Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAYAAAAfFcSJAAAADUlEQVR4nGNgYGD4DwABBAEAwS2OUAAAAABJRU5ErkJggg==")

    Public Sub New()
        ' Runs in the constructor, which xUnit calls before every test, so rows left by one test
        ' never reach the next.
        Db.Reset()
    End Sub

    ''' <summary>
    ''' Posts to the UploadImage page method for procedure RD001 with a fixed bill date and returns
    ''' only the reply's Flag, which the tests expect to be "Success" or "Failure"; ext defaults to
    ''' png, and a test passes "aspx" to check refusal.
    ''' </summary>
    Private Function Upload(ptNo As String, bmcSlno As String, Optional ext As String = "png") As String
        Return site.CallMethod("UploadImage", New With {.data = Convert.ToBase64String(Image), .ext = ext, .bmcslno = bmcSlno,
                                                        .billdate = "15/12/2026 10:00:00 AM", .ptno = ptNo, .pdcode = "RD001"}).GetProperty("Flag").GetString()
    End Function

    ''' <summary>
    ''' Always names PT0001, B1001 and RD001, so it can only delete attachments of StudyA; unlike
    ''' Upload, the reply is a plain string.
    ''' </summary>
    Private Function Delete(imageName As String) As String
        Return site.CallMethod("DeleteImage", New With {.imageName = imageName, .ptno = "PT0001", .bmcslno = "B1001", .pdcode = "RD001"}).GetString()
    End Function

    ''' <summary>
    ''' Blocks on Result and returns the numeric HTTP status, so a 404 after deleting and a 200 for
    ''' a served file can be compared directly.
    ''' </summary>
    Private Function Status(url As String) As Integer
        Return CInt(site.Http.GetAsync(url).Result.StatusCode)
    End Function

    <Fact>
    Public Sub TwoImagesAreListedWithWorkingLinksAndOneIsDeleted()
        Assert.Equal("Success", Upload("PT0001", "B1001"))
        ' Keeps the two uploads more than a second apart; the test then expects two listed
        ' attachments, not one.
        Threading.Thread.Sleep(1100)
        Assert.Equal("Success", Upload("PT0001", "B1001"))
        Dim page = site.Open(StudyA)
        ' hidPath in each rptAttachmants row holds the link the file is served from.
        Dim links = page.Rows("rptAttachmants", "hidPath")
        Assert.Equal(2, links.Count)
        Assert.All(links, Sub(link) Assert.Equal(Image, site.Http.GetByteArrayAsync(link).Result))

        ' DeleteImage takes the stored file name from hidFilename, not the link.
        Dim name = page.Rows("rptAttachmants", "hidFilename")(0)
        Assert.Equal("Success", Delete(name))
        ' The deleted file's link must now answer 404, so the delete removes the file as well as
        ' the record.
        Assert.Equal(404, Status(links(0)))
        ' The list is read again through a btnUpload postback on a freshly opened page, and only
        ' the second link may remain.
        page = site.PostBack(site.Open(StudyA), "btnUpload")
        Assert.Equal({links(1)}, page.Rows("rptAttachmants", "hidPath"))
        Assert.Equal(1, Db.Query("SELECT * FROM radattachment").Rows.Count)
    End Sub

    <Fact>
    Public Sub ANameWithPathCharactersOrAFileTypeNotAllowedIsRefused()
        ' A patient number with path characters and a file type outside the allowed ones are each
        ' refused, and neither leaves a radattachment row.
        Assert.Equal("Failure", Upload("../PT0001", "B1001"))
        Assert.Equal("Failure", Upload("PT0001", "B1001", "aspx"))
        Assert.Equal(0, Db.Query("SELECT * FROM radattachment").Rows.Count)
    End Sub

    <Fact>
    Public Sub APatientWithoutAFolderRowUsesTheHospitalSettings()
        ' Precondition: PT0002 has no scannedfilepath row, so the upload has to fall back to the
        ' hospital-wide settings.
        Assert.Equal(0, Db.Query("SELECT * FROM scannedfilepath WHERE PT_NO = 'PT0002'").Rows.Count)
        Assert.Equal("Success", Upload("PT0002", "B1003"))
        Dim page = site.Open("PdCode=RD001&BmcSlno=B1003&bmcCnt=1&PtNo=PT0002")
        Dim link = page.Rows("rptAttachmants", "hidPath").Single()
        ' With the fallback, the link lies under ftp/PatientDocs/PT0002/RadiologyImages/ below the
        ' site root, and the check that follows shows that the file is really served there.
        Assert.StartsWith(Site.Root & "ftp/PatientDocs/PT0002/RadiologyImages/", link)
        Assert.Equal(200, Status(link))
    End Sub

    <Fact>
    Public Sub DeletingAFileAlreadyGoneRemovesItsRecord()
        ' A record whose file was never uploaded, so deleting it has no file to remove on the
        ' server.
        Db.Execute("INSERT INTO radattachment (PT_NO, BMC_SLNO, PD_CODE, RAC_MODULE, RAC_FILENAME, RAC_DATE) VALUES ('PT0001', 'B1001', 'RD001', 'RD', 'gone.png', NOW())")
        Assert.Equal({"gone.png"}, site.Open(StudyA).Rows("rptAttachmants", "hidFilename"))
        ' Even with the file missing, the delete reports Success and removes the record from both
        ' the table and the list.
        Assert.Equal("Success", Delete("gone.png"))
        Assert.Equal(0, Db.Query("SELECT * FROM radattachment").Rows.Count)
        Assert.Empty(site.Open(StudyA).Rows("rptAttachmants", "hidFilename"))
    End Sub

    <Fact>
    Public Sub WhenTheFtpServerRefusesTheLoginNoFileIsLeftAndNoRecordIsLost()
        ' A wrong FTP password in PT0001's folder row makes the FTP login fail for both the upload
        ' and the delete below.
        Db.Execute("UPDATE scannedfilepath SET SFC_FTPPATHPWD = 'wrong' WHERE PT_NO = 'PT0001'")
        Assert.Equal("Failure", Upload("PT0001", "B1001"))
        ' The failed upload must leave no B1001_ file behind in the Temp folder of the web
        ' directory.
        Assert.Empty(Directory.GetFiles(Path.Combine(Db.TopDir(), "web", "Documents", "Temp"), "B1001_*"))
        Db.Execute("INSERT INTO radattachment (PT_NO, BMC_SLNO, PD_CODE, RAC_MODULE, RAC_FILENAME, RAC_DATE) VALUES ('PT0001', 'B1001', 'RD001', 'RD', 'kept.png', NOW())")
        ' When the FTP step fails, the delete reports Failure and the record stays, so a record is
        ' never lost while its file remains.
        Assert.Equal("Failure", Delete("kept.png"))
        Assert.Equal(1, Db.Query("SELECT * FROM radattachment").Rows.Count)
    End Sub

    <Fact>
    Public Sub AttachingAFileFromThePageListsIt()
        ' The browser's file input needs a real path on disk, so the image is written to the
        ' system temp folder first.
        Dim file = Path.Combine(Path.GetTempPath(), "scan.png")
        IO.File.WriteAllBytes(file, Image)
        Using browser As New Browser()
            browser.Open(StudyA)
            ' SendKeys on a file input sets the file to send; it does not type into a box.
            browser.Driver.FindElement(By.Id("FupFname")).SendKeys(file)
            browser.Driver.FindElement(By.Id("btnAttach")).Click()
            ' Waits until the list shows one attachment; WaitFor gives up after 10 seconds and
            ' fails the test.
            browser.WaitFor("$(""[id*='hidFilename']"").length == 1")
        End Using
        Assert.Equal(1, Db.Query("SELECT * FROM radattachment").Rows.Count)
    End Sub
End Class
