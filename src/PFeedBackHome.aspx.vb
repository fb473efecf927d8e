Imports System.Web.Services
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Class PF_PFeedBackHome
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' This per-instance helper is used only by Page_Load; the Shared web methods have no page
    ''' instance, so each creates its own.
    ''' </summary>
    Private objGenFun As New GenFunction
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If IsPostBack = False Then
            objGenFun.CheckSession()
        End If
        objGenFun.CheckSession()

        Dim objPatientFeedBackBLL As New Cylaza.Mediware.CAS.Domain.PatientFeedBackBLL 'For add to database
        Dim sStatus As String = "N"
        ' Session("HoCode") must be set, or ToString throws before the flag is read. Any result
        ' other than "Y", including Nothing, leaves the hidden field at "N".
        sStatus = objPatientFeedBackBLL.GetPFOPDRoomSettings(Session("HoCode").ToString)

        If sStatus = "Y" Then ' With out OPD Rooms
            hdWithoutOPDRooms.Value = "Y"
        Else
            hdWithoutOPDRooms.Value = "N"
        End If

    End Sub


    <WebMethod(EnableSession:=True)>
    Public Shared Function CancelFeedBack(spfbSlNo As String, sUserCode As String) As String

        Dim objPFDto As New PFeedBackDto
        Dim objPatientFeedBackBLL As New PatientFeedBackBLL 'For add to database
        Dim objGenFun As New GenFunction
        objGenFun.CheckSession()
        ' CLng throws on a non-numeric serial, so no cancellation is made in that case. Both the
        ' cancelling user and the acting user come from the current session.
        objPFDto.FeedBackSlNo = CLng(spfbSlNo)
        objPFDto.ClosedStatus = False
        objPFDto.CancelledStatus = True
        objPFDto.CancelledUser = HttpContext.Current.Session("UserCode")
        objPFDto.UserCode = HttpContext.Current.Session("UserCode")

        objPatientFeedBackBLL.CancelFeedBack(objPFDto)
        Return "success"

    End Function

    <WebMethod(EnableSession:=True)>
    Public Shared Function GenerateFeedBack(sPtNo As String, sIpNo As String, sFormSlNo As String, sEmpNo As String, sType As String, sAdmtDate As String) As String

        ' A single DTO is reused for every patient; each pass overwrites its fields before the
        ' insert.
        Dim objPFDto As New PFeedBackDto

        Dim objPatientFeedBackBLL As New PatientFeedBackBLL 'For add to database
        Dim objGenFun As New GenFunction
        objGenFun.CheckSession()

        Dim arrPatients() As String = sPtNo.Split("*"c)
        Dim arrIPNO() As String = sIpNo.Split("*"c)
        Dim arrAdmdate() As String = sAdmtDate.Split("*"c)

        For i As Integer = 0 To arrPatients.Length - 1
            objPFDto.PatientNo = arrPatients(i).Trim
            objPFDto.FeedBackFormSlNo = CLng(sFormSlNo)
            objPFDto.AssignedEmployee = sEmpNo
            If sType = "I" Or sType = "D" Then
                objPFDto.IPNo = arrIPNO(i).Trim
                objPFDto.FeedBackType = "I"
                objGenFun.ConvertToDate(arrAdmdate(i).Trim(), objPFDto.AdmissionDate, "dd/MM/yyyy")
            Else
                objPFDto.IPNo = ""
                objPFDto.FeedBackType = "O"
            End If

            objPatientFeedBackBLL.InsertFeedBack(objPFDto)
        Next

        ' An exception from parsing or from an insert ends the call before this value is returned.
        Return "success" 'Generate FeedBack Screen MSG

    End Function

End Class
