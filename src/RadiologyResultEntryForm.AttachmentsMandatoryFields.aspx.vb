Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.Services

Imports System.IO
Imports System.Net

Imports System.Configuration
Imports System.Web

Partial Class Radiology_ResultEntryForm
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Binds rptAttachmants to a File/VirtualPath table built from the attachments recorded for the
    ''' requested patient and procedure under module "RD". The web base path comes from the
    ''' patient's scanned-file-path row when there is one, otherwise from hospital settings. Any
    ''' exception is logged, no message is shown, and the repeater is not rebound.
    ''' </summary>
    Private Sub LoadAttachments()
        Dim FtpUserName As String = ""
        Dim FtpPassword As String = ""
        Dim FtpPath As String = ""
        Dim WebPath As String = ""
        Dim PatientFileFolder As String = ""
        Dim _DtImgDeatails As New DataTable

        _DtImgDeatails.Columns.Add("File")
        _DtImgDeatails.Columns.Add("VirtualPath")
        Try
            Dim objBLL As New SettingsBLL
            Dim objDTO As New HospitalSettingsDto
            ' Settings are always read, even when the patient row supplies the paths, because the
            ' empty-FTP-path fallback below needs them.
            objDTO = objBLL.GetHospitalSettings()

            Dim _dtScanpath As DataTable

            Dim objRadioBLL As New RadiologyBLL
            Dim objBLLPaitent As New PatientFileBLL
            ' A request without PtNo makes Trim throw here, which ends in the Catch below.
            _dtScanpath = objBLLPaitent.GetScannedFilePath(Request("PtNo").Trim())

            If _dtScanpath.Rows.Count > 0 Then
                ' Only the first scanned-path row is used. Null columns become empty strings.
                FtpPath = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATH")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATH"))
                FtpUserName = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATHUSNAME")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATHUSNAME"))
                FtpPassword = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATHPWD")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATHPWD"))
                WebPath = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_HTTPPATH")), "", _dtScanpath.Rows(0).Item("SFC_HTTPPATH"))
            Else
                FtpPath = objDTO.FtpImagePath
                FtpUserName = objDTO.FtpUserName
                FtpPassword = objDTO.FtpPassword
                WebPath = objDTO.WebImagePath
            End If

            ' When the FTP path is empty, all four values are replaced from hospital settings
            ' together. Credentials and web path therefore always come from the same source as the
            ' FTP path.
            If FtpPath = "" Then
                FtpPath = objDTO.FtpImagePath
                FtpUserName = objDTO.FtpUserName
                FtpPassword = objDTO.FtpPassword
                WebPath = objDTO.WebImagePath
            End If

            ' The configured folder name is wrapped in slashes, and a missing or empty setting
            ' gives "/PatientDocs/". Example: "Docs" with patient P1 yields
            ' "/Docs/P1/RadiologyImages/".
            PatientFileFolder = System.Configuration.ConfigurationManager.AppSettings("PatientFileFolder")

            If IsNothing(PatientFileFolder) Then
                PatientFileFolder = "/PatientDocs/"
            Else
                If String.IsNullOrEmpty(PatientFileFolder) Then
                    PatientFileFolder = "/PatientDocs/"
                Else
                    PatientFileFolder = "/" & PatientFileFolder & "/"
                End If
            End If

            Dim PatientFilefolderpath As String = PatientFileFolder & Request("PtNo").Trim() & "/RadiologyImages/"

            ' Trailing slashes are stripped because the folder path starts with "/". Example: a
            ' base ending in "/img/" becomes "/img", and then
            ' "/img/PatientDocs/P1/RadiologyImages/".
            FtpPath = FtpPath.TrimEnd("/")
            WebPath = WebPath.TrimEnd("/")

            Dim httpPath As String = WebPath & PatientFilefolderpath

            Dim _dtImage As DataTable
            ' PdCode is trimmed like PtNo, so a missing PdCode also ends in the Catch.
            _dtImage = objRadioBLL.GetUploadedData(Request("PtNo").Trim(), Request("PdCode").Trim(), "RD", "")

            Dim _drImage As DataRow


            If _dtImage.Rows.Count > 0 Then
                For Each dr As DataRow In _dtImage.Rows
                    _drImage = _DtImgDeatails.NewRow()
                    _drImage("File") = dr("RAC_FILENAME")
                    ' Links point into the same per-patient RadiologyImages folder that
                    ' UploadImage writes to over FTP.
                    _drImage("VirtualPath") = httpPath & dr("RAC_FILENAME")
                    _DtImgDeatails.Rows.Add(_drImage)
                Next

                _DtImgDeatails.AcceptChanges()

            End If

            ' With no attachment rows, the table still has its two columns, so the repeater binds
            ' and shows nothing.
            rptAttachmants.DataSource = _DtImgDeatails
            rptAttachmants.DataBind()

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' This handler uploads nothing itself. It rebuilds the attachment list, then deletes the temp
    ''' copies in Documents/Temp whose names begin with this bill serial and an underscore.
    ''' </summary>
    Protected Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        LoadAttachments()

        Dim files() As String
        Dim _Filepath As String
        _Filepath = Server.MapPath(".") & "/../Documents/Temp/"

        ' The pattern "5_*" matches a temp name such as "5_P1_..." but not "51_...". This is
        ' because UploadImage starts each temp file name with the bill serial followed by "_".
        files = Directory.GetFiles(_Filepath, Request("BmcSlno") & "_*")
        For Each tempFile As String In files
            File.Delete(tempFile)
        Next
    End Sub
    ''' <summary>
    ''' Re-runs loadTabs on the client, then requires a chosen file. The file's extension,
    ''' upper-cased with its dot, must equal one trimmed entry of the comma-separated
    ''' ViewState("sFileTypes"). Entries must therefore be upper case with a dot, e.g. ".JPG, .PNG"
    ''' accepts photo.jpg. Each failure shows a warning and returns False.
    ''' </summary>
    Private Function ValidateImageData() As Boolean
        _genFun.RunScript(Me, "loadTabs();", False)
        If FupFname.HasFile Then
            Dim fname As String
            fname = FupFname.FileName

            ' ViewState("sFileTypes") has to be set before this runs. If it is Nothing, ToString
            ' throws.
            Dim SearchOPS() As String = Me.ViewState("sFileTypes").ToString().Split(",")
            Dim filtertedArray = SearchOPS.Where(Function(value) value.Trim() = IO.Path.GetExtension(fname).ToUpper())

            ' FirstOrDefault returns Nothing when nothing matches, and in VB Nothing = "" is True,
            ' so this branch is the rejection.
            If filtertedArray.FirstOrDefault() = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Uploaded file type is not allowed');", True)
                spfile.InnerText = ""
                Return False
            End If
        Else
            _genFun.RunScript(Me, "ShowError('Warning','Please Select Any File');", True)
            Return False

        End If
        Return True

    End Function

    ''' <summary>
    ''' Page method that receives base64 file data. It validates the names and extension, resolves
    ''' the FTP base and credentials the same way LoadAttachments does, and makes sure the patient
    ''' folder exists. It then writes a temp copy, uploads from that copy, and records the
    ''' attachment. The "Flag" key is "Success" or "Failure". A dictionary without "Flag" comes back
    ''' when the attachment insert does not return Boolean True, or when the folder step reports
    ''' False.
    ''' </summary>
    <WebMethod()>
    Public Shared Function UploadImage(ByVal data As String, ByVal ext As String, bmcslno As String, billdate As String, ptno As String, pdcode As String) As Dictionary(Of String, String)
        Dim _genFun As New GenFunction


        Dim bytedt() As Byte
        ' Invalid base64 throws here, before the Try. That exception goes to the caller rather
        ' than becoming a Failure flag.
        bytedt = Convert.FromBase64String(data)

        ' The bytes written to disk come from bytedt, not from this stream. UploadFile then sends
        ' the temp file's contents. The stream itself is only tested and disposed.
        Dim objStream As New MemoryStream(bytedt, 0, bytedt.Length)
        objStream.Write(bytedt, 0, bytedt.Length)
        Dim fs As FileStream
        Dim FtpUserName As String = ""
        Dim FtpPassword As String = ""
        Dim FtpPath As String = ""
        Dim PatientFileFolder As String = ""
        Dim dicUploadImg As New Dictionary(Of String, String)
        Try
            ' Rejects a patient number, bill serial or extension that is Nothing, holds an invalid
            ' file-name character, or equals "..". Also rejects an extension that is not in the
            ' configured image-type list. Both sides are upper-cased and a dot is added, so ext
            ' "png" matches a configured ".png" or ".PNG". A rejection returns Failure before any
            ' settings, FTP or file access.
            If Not IsPlainName(ptno) OrElse Not IsPlainName(bmcslno) OrElse Not IsPlainName(ext) _
                OrElse Not (New AppsettingsBLL).GetImageFileTypes().ToUpper().Split(",").Any(Function(value) value.Trim() = "." & ext.ToUpper()) Then
                dicUploadImg.Add("Flag", "Failure")
                Return dicUploadImg
            End If

            Dim objBLL As New SettingsBLL
            Dim objDTO As New HospitalSettingsDto
            objDTO = objBLL.GetHospitalSettings()

            Dim _Billdate As Date
            ' The "hh" format is a 12-hour clock without an AM/PM marker, so a bill time of
            ' 01:30:00 PM contributes "013000", the same digits as 01:30:00 AM.
            _genFun.ConvertToDate(billdate, _Billdate, "dd/MM/yyyy hh:mm:ss tt")
            Dim _filenameEx As String = _Billdate.ToString("ddMMyyyyhhmmss")

            Dim _dtScanpath As DataTable

            Dim objBLLPaitent As New PatientFileBLL
            _dtScanpath = objBLLPaitent.GetScannedFilePath(ptno)

            ' This resolution matches LoadAttachments, except that no web path is needed here.
            If _dtScanpath.Rows.Count > 0 Then
                FtpPath = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATH")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATH"))
                FtpUserName = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATHUSNAME")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATHUSNAME"))
                FtpPassword = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATHPWD")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATHPWD"))
            Else
                FtpPath = objDTO.FtpImagePath
                FtpUserName = objDTO.FtpUserName
                FtpPassword = objDTO.FtpPassword
            End If

            If FtpPath = "" Then
                FtpPath = objDTO.FtpImagePath
                FtpUserName = objDTO.FtpUserName
                FtpPassword = objDTO.FtpPassword
            End If

            ' Built the same way as in LoadAttachments, so the FTP folder matches the links the
            ' page shows.
            PatientFileFolder = System.Configuration.ConfigurationManager.AppSettings("PatientFileFolder")

            If IsNothing(PatientFileFolder) Then
                PatientFileFolder = "/PatientDocs/"
            Else
                If String.IsNullOrEmpty(PatientFileFolder) Then
                    PatientFileFolder = "/PatientDocs/"
                Else
                    PatientFileFolder = "/" & PatientFileFolder & "/"
                End If
            End If

            Dim PatientFilefolderpath As String = PatientFileFolder & ptno & "/RadiologyImages/"


            FtpPath = FtpPath.TrimEnd("/")

            Dim sourcefolder_Created As Boolean
            ' Creates the patient's RadiologyImages folder under the FTP base. FolderCreate counts
            ' a folder that already exists as created.
            sourcefolder_Created = FolderCreate(PatientFilefolderpath, FtpUserName, FtpPassword, FtpPath, PatientFilefolderpath)
            If sourcefolder_Created Then
                ' Name layout: bill serial, patient number, bill stamp, then the current time to
                ' the second. Example: "5_P1_<bill stamp>_<now stamp>". The leading bill serial is
                ' what btnUpload_Click's cleanup pattern matches.
                Dim FileName As String = bmcslno & "_" & ptno & "_" & _filenameEx & "_" & DateTime.Now.ToString("ddMMyyyyhhmmss")

                If objStream IsNot Stream.Null Or Not IsNothing(objStream) Then

                    ' The temp copy goes to Documents/Temp one level above the page folder. The
                    ' folder is created on first use.
                    Dim filePath1 As String = HttpContext.Current.Server.MapPath(".") & "/../Documents/Temp/"

                    If Not Directory.Exists(filePath1) Then
                        Directory.CreateDirectory(filePath1)
                    End If

                    ' CreateNew throws if the name already exists. Two uploads with the same bill
                    ' serial, patient and bill stamp in the same second get the same name, so the
                    ' second one fails here and returns Failure.
                    fs = New FileStream(filePath1 & FileName & "." & ext, FileMode.CreateNew, FileAccess.ReadWrite)
                    fs.Write(bytedt, 0, bytedt.Length)
                    fs.Dispose()

                    ' The FTP target lies inside the folder that FolderCreate just handled.
                    Dim ftpFilePath As String = FtpPath & "/" & PatientFilefolderpath & "/" & FileName & "." & ext

                    ' UploadFile deletes the temp copy after success and on a WebException. It
                    ' rethrows the WebException, which the Catch below turns into Failure.
                    Dim imageuploaded As Boolean = UploadFile(bytedt, ftpFilePath, FtpUserName, FtpPassword, _
                                                              FtpPath, PatientFilefolderpath, _
                                                              filePath1 & FileName & "." & ext)
                    If imageuploaded Then

                        Dim _RadioAttachMentDTO As New RadiologyAttachmentDTO
                        _RadioAttachMentDTO.PdCode = pdcode.Trim()
                        _RadioAttachMentDTO.Ptno = ptno.Trim()
                        _RadioAttachMentDTO.BmcSlno = bmcslno.Trim()
                        _RadioAttachMentDTO.FileName = FileName & "." & ext

                        Dim objRadioBLL As New RadiologyBLL
                        ' InsertAttachment returns Object, and only a Boolean True adds Success.
                        ' Any other result returns a dictionary with no Flag, even though the file
                        ' is already on the FTP server.
                        Dim duplicateImage As Object = objRadioBLL.InsertAttachment(_RadioAttachMentDTO, "RD")
                        If TypeOf duplicateImage Is Boolean Then
                            If duplicateImage Then
                                dicUploadImg.Add("Flag", "Success")
                            End If
                        End If

                        Return dicUploadImg
                    Else
                        dicUploadImg.Add("Flag", "Failure")
                        Return dicUploadImg
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any exception here is logged and reported as Failure, including settings errors,
            ' temp-file name clashes, FTP errors and database errors.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            dicUploadImg.Add("Flag", "Failure")
            Return dicUploadImg
        Finally
            ' Finally runs on every exit from the Try, including the early validation return.
            objStream.Flush()
            objStream.Dispose()
        End Try
        ' Reached only when the folder step or the stream test does not pass. The dictionary then
        ' holds no Flag.
        Return dicUploadImg
    End Function

    ''' <summary>
    ''' Rejects Nothing, any string containing a character from Path.GetInvalidFileNameChars, and
    ''' exactly "..". Example: "P1" passes, while "a/b" and ".." fail. This keeps caller-supplied
    ''' values from adding path segments to the temp and FTP paths.
    ''' </summary>
    Private Shared Function IsPlainName(ByVal value As String) As Boolean
        If value Is Nothing Then
            Return False
        End If
        Return value.IndexOfAny(Path.GetInvalidFileNameChars()) < 0 AndAlso value <> ".."
    End Function

    ''' <summary>
    ''' Sends an FTP MKD for ftpPath + "/" + folder_name. A 550 reply
    ''' (ActionNotTakenFileUnavailable) is treated as the folder already existing and returns True.
    ''' Any other WebException is logged and the method still returns True, so an FTP problem shows
    ''' up later during the upload. Exceptions of other types propagate to UploadImage's Catch.
    ''' </summary>
    Private Shared Function FolderCreate(folder_name As String, userName As String, pass As String, ftpPath As String, patientfolder As String) As Boolean
        Try
            Dim request As FtpWebRequest = WebRequest.Create(ftpPath & "/" & folder_name)
            request.Credentials = New NetworkCredential(userName, pass)
            request.Method = WebRequestMethods.Ftp.MakeDirectory
            request.KeepAlive = False
            Dim response As FtpWebResponse = request.GetResponse()
            response.Close()
        Catch ex As WebException
            Dim response As FtpWebResponse = ex.Response
            If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                Return True
            End If
            If response IsNot Nothing Then response.Close()
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Reads the temp file named by filename whole into memory and sends it to FtpFileName in
    ''' binary, passive mode. Finishing the transfer requires reading the response. After success,
    ''' and on a WebException, the temp file is deleted. The WebException is then rethrown, so the
    ''' method returns True or throws. Exceptions of other types propagate and leave the temp file
    ''' in place.
    ''' </summary>
    Private Shared Function UploadFile(ByVal SourceFile() As Byte, ByVal FtpFileName As String, _
                                       ByVal ftpUserName As String, ByVal ftpPassword As String, _
                                       Optional ByVal ftppath As String = "", _
                                       Optional ByVal filefolder As String = "", _
                                       Optional ByVal filename As String = "" _
                                       ) As Boolean
        Try
            Dim byt() As Byte
            Dim request As FtpWebRequest = WebRequest.Create(FtpFileName)
            request.Method = WebRequestMethods.Ftp.UploadFile
            request.Credentials = New NetworkCredential(ftpUserName, ftpPassword)
            request.UsePassive = True
            request.UseBinary = True
            request.KeepAlive = False

            Using fs As FileStream = New FileStream(filename, FileMode.Open)
                ' ReDim with an upper bound of Length - 1 gives exactly Length bytes, e.g. 1000
                ' bytes gives byt(999). CInt throws OverflowException for lengths above
                ' Integer.MaxValue.
                ReDim byt(CInt(fs.Length) - 1)
                fs.Read(byt, 0, fs.Length)
                fs.Flush()
                fs.Close()
                fs.Dispose()
            End Using

            Dim requestStream As Stream

            request.ContentLength = byt.Length
            requestStream = request.GetRequestStream()

            requestStream.Write(byt, 0, byt.Length)
            requestStream.Close()

            ' An FTP error reply surfaces here as a WebException.
            Dim response As FtpWebResponse = request.GetResponse
            response.Close()

            Dim fileinfo As FileInfo = New FileInfo(filename)
            If fileinfo.Exists Then
                File.Delete(filename)
            End If

            Return True


        Catch ex As WebException
            If File.Exists(filename) Then File.Delete(filename)

            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the patient number and image name with IsPlainName. A failed check throws
    ''' ArgumentException, which is not a WebException, so it goes to the caller. The FTP base and
    ''' credentials are resolved as in UploadImage, then DELE is sent for base + patient folder +
    ''' name. The database record is removed only after the server accepts the delete or answers
    ''' 550, so record and file go together. bmcslno and pdcode are used only for the database call.
    ''' </summary>
    <WebMethod()>
    Public Shared Function DeleteImage(ByVal imageName As String, ptno As String, bmcslno As String, pdcode As String) As String
        Dim _genFun As New GenFunction
        Dim FtpUserName As String = ""
        Dim FtpPassword As String = ""
        Dim FtpPath As String = ""
        Dim PatientFileFolder As String = ""
        Try
            If Not IsPlainName(ptno) OrElse Not IsPlainName(imageName) Then
                Throw New ArgumentException("Invalid image reference.")
            End If

            Dim objBLL As New SettingsBLL
            Dim objDTO As New HospitalSettingsDto
            objDTO = objBLL.GetHospitalSettings()

            Dim _dtScanpath As DataTable

            Dim objBLLPaitent As New PatientFileBLL
            _dtScanpath = objBLLPaitent.GetScannedFilePath(ptno)

            If _dtScanpath.Rows.Count > 0 Then
                FtpPath = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATH")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATH"))
                FtpUserName = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATHUSNAME")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATHUSNAME"))
                FtpPassword = IIf(IsDBNull(_dtScanpath.Rows(0).Item("SFC_FTPPATHPWD")), "", _dtScanpath.Rows(0).Item("SFC_FTPPATHPWD"))
            Else
                FtpPath = objDTO.FtpImagePath
                FtpUserName = objDTO.FtpUserName
                FtpPassword = objDTO.FtpPassword
            End If

            If FtpPath = "" Then
                FtpPath = objDTO.FtpImagePath
                FtpUserName = objDTO.FtpUserName
                FtpPassword = objDTO.FtpPassword
            End If

            PatientFileFolder = System.Configuration.ConfigurationManager.AppSettings("PatientFileFolder")

            If IsNothing(PatientFileFolder) Then
                PatientFileFolder = "/PatientDocs/"
            Else
                If String.IsNullOrEmpty(PatientFileFolder) Then
                    PatientFileFolder = "/PatientDocs/"
                Else
                    PatientFileFolder = "/" & PatientFileFolder & "/"
                End If
            End If

            Dim ptfolder As String = PatientFileFolder & ptno & "/RadiologyImages/"

            FtpPath = FtpPath.TrimEnd("/")

            ' Here the trimmed base has no trailing slash and the folder starts and ends with one.
            ' The address is therefore base + "/PatientDocs/P1/RadiologyImages/" + name.
            Dim ftpAddress As String = FtpPath & ptfolder & imageName

            Dim request As FtpWebRequest = WebRequest.Create(ftpAddress)
            request.Credentials = New NetworkCredential(FtpUserName, FtpPassword)
            request.Method = WebRequestMethods.Ftp.DeleteFile
            request.KeepAlive = False

            ' GetResponse throws on an error reply, so the database delete below runs only after
            ' the FTP delete succeeded.
            Dim response As FtpWebResponse = request.GetResponse()
            Dim objRadioBLL As New RadiologyBLL
            objRadioBLL.DeleteImage(ptno, bmcslno, pdcode, imageName)
            response.Close()

            Return "Success"
        Catch ex As WebException
            ' Every WebException is logged, including the 550 case that still counts as Success.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Dim response As FtpWebResponse = ex.Response
            ' A 550 means the file is absent on the server. The record is removed anyway, so a
            ' missing file can still be cleared from the list.
            If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                Dim objRadioBLL As New RadiologyBLL
                objRadioBLL.DeleteImage(ptno, bmcslno, pdcode, imageName)
                Return "Success"
            End If
            If response IsNot Nothing Then response.Close()
        End Try
        Return "Failure"
    End Function

    ''' <summary>
    ''' Loads the "RD" mandatory-field rows into ViewState("Madatory"). Client script adds or
    ''' removes the Mandatory class on the report-name and machine-name inputs, depending on whether
    ''' Result Entry rows for Form_ID and SRC_EQCODE exist. With no rows, the ViewState entry is
    ''' cleared and both classes are removed. A failure shows a warning and is logged.
    ''' </summary>
    Private Sub LoadMandatoryFields()

        Dim objMandatoryDT As New DataTable

        Try
            Dim objsettingsbll As New SettingsBLL
            objMandatoryDT = objsettingsbll.GetMandatoryFieldsForModule("RD")
            If objMandatoryDT.Rows.Count > 0 Then
                ' The DataTable is kept in view state, so it travels with the page on each
                ' postback.
                Me.ViewState("Madatory") = objMandatoryDT
                ' DataTable.Select compares these strings case-insensitively unless the table's
                ' CaseSensitive is set.
                If objMandatoryDT.Select("[MDC_SCREEN]='Result Entry' AND [MDC_FIELD]='Form_ID'").Count() > 0 Then
                    _genFun.RunScript(Me, "$('#txtReportNameEdit').addClass('Mandatory');", True)
                Else
                    _genFun.RunScript(Me, "$('#txtReportNameEdit').removeClass('Mandatory');", True)
                End If

                If objMandatoryDT.Select("[MDC_SCREEN]='Result Entry' AND [MDC_FIELD]='SRC_EQCODE'").Count() > 0 Then
                    _genFun.RunScript(Me, "$('#txtMachineName').addClass('Mandatory');", True) 'MachineName
                Else
                    _genFun.RunScript(Me, "$('#txtMachineName').removeClass('Mandatory');", True)
                End If

            Else
                Me.ViewState("Madatory") = Nothing
                _genFun.RunScript(Me, "$('#txtReportNameEdit').removeClass('Mandatory');", True)
                _genFun.RunScript(Me, "$('#txtMachineName').removeClass('Mandatory');", True)
            End If

        Catch ex As Exception
            _genFun.RunScript(Me, "ShowError('Warning','Failed to load mandatory fields !');", True)
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try


    End Sub

End Class
