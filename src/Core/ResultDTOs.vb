Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Base for DTOs that carry who saves and for which hospital; in SaveResultEntry a medication
    ''' row with Nothing here falls back to the result's UsCode and Mh_Code.
    ''' </summary>
    Public Class DTO
        Public Property UserCode As String
        Public Property MultiHospitalCode As String
    End Class

    ''' <summary>
    ''' Carries one whole result into SaveResultEntry and comes back with ScanNo set after the
    ''' commit; a ScanNo of 0, or one not in scanresult, counts as new unless the main bill line
    ''' already has a result.
    ''' </summary>
    Public Class RadiologyResultMainDTO
        Public Property ScanNo As Long
        Public Property BillDate As Date
        Public Property BmcSlno As String
        Public Property BmcCnt As String
        Public Property BmcNo As String
        Public Property PdCode As String
        Public Property PtNo As String
        Public Property Ptcname As String
        Public Property SaCode As String
        Public Property Sex As String
        Public Property DayAge As Integer
        Public Property monthAge As Integer
        Public Property YearAge As Integer
        Public Property IPNo As String
        Public Property Mh_Code As String
        Public Property RadOuCode As String
        Public Property RefDocCode As String
        Public Property RadDoCode As String
        Public Property RadOrderNo As String
        Public Property EqCode As String
        ''' <summary>
        ''' Stored as NULL when 0 or below, so no template is linked.
        ''' </summary>
        Public Property FormId As Integer
        ''' <summary>
        ''' OnCall and the other Y/N flags pass through YN on save: only an exact "Y" stays "Y",
        ''' anything else becomes "N".
        ''' </summary>
        Public Property OnCall As String
        Public Property PrevUser As String
        Public Property UsCode As String
        ''' <summary>
        ''' "Y" and "P" are kept; any other value is stored as "N", and the value also picks the
        ''' status text of the history row.
        ''' </summary>
        Public Property RadResultChecked As String
        Public Property RadResultEntered As String
        Public Property src_modified As String
        Public Property SRC_PRILIMINARY As String
        Public Property SRC_PRILIMINARYUSER As String
        Public Property ScanReportData As String
        Public Property ScanImpression As String
        Public Property TestRepeatCount As Integer
        Public Property TestRepeatRemark As String
        Public Property AnaesCode As String
        Public Property IsAnaesRequired As String
        Public Property AnaesRemarks As String
        Public Property AnaesDoctor As String
        ''' <summary>
        ''' The four lists start empty rather than Nothing, so the save loops run over them even
        ''' when the page sends no rows.
        ''' </summary>
        Public Property ListContrastDTO As New List(Of RadiologyResultContrastAgentDTO)
        Public Property ListFilimDTO As New List(Of RadiologyResultFilimDetailsDTO)
        Public Property ListMedDTO As New List(Of RadiologyMedicationDTO)
        Public Property ListAttachDTO As New List(Of RadiologyAttachmentDTO)
    End Class

    ''' <summary>
    ''' Saved and Removed are text read with Val: Removed 1 with Saved 1 deletes the stored row, and
    ''' any other Removed inserts or updates it.
    ''' </summary>
    Public Class RadiologyResultContrastAgentDTO
        Public Property PdCode As String
        Public Property PdDesc As String
        Public Property Reaction As String
        Public Property Saved As String
        Public Property Removed As String
    End Class

    Public Class RadiologyResultFilimDetailsDTO
        Public Property FlCode As String
        Public Property FlDesc As String
        Public Property FilmUsed As Integer
        Public Property FilmWasted As Integer
        Public Property Saved As String
        Public Property Removed As String
    End Class

    ''' <summary>
    ''' Here Saved and Removed are Booleans, and Slno is the radmedicine row number used to update
    ''' or delete a saved row.
    ''' </summary>
    Public Class RadiologyMedicationDTO
        Inherits DTO
        Public Property Slno As Long
        Public Property BmcSlno As String
        Public Property ItemCode As String
        Public Property Remarks As String
        Public Property IsMedgiven As String
        Public Property Saved As Boolean
        Public Property Removed As Boolean
    End Class

    Public Class RadiologyAttachmentDTO
        Public Property BmcSlno As String
        Public Property PdCode As String
        Public Property Ptno As String
        Public Property FileName As String
    End Class

    ''' <summary>
    ''' These defaults stand when radparameter has no row for the hospital.
    ''' </summary>
    Public Class RadiologyParameterDTO
        Public Property AutosaveResultInterval As String = "0"
        Public Property HideRadiologyImpression As String = "N"
        Public Property ResultVeriRequired As String = "N"
    End Class

    Public Class HospitalSettingsDto
        Public Property FtpImagePath As String = ""
        Public Property FtpUserName As String = ""
        Public Property FtpPassword As String = ""
        Public Property WebImagePath As String = ""
    End Class

End Namespace
