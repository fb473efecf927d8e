Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Carries one PFeedBack row to PatientFeedBackBLL: InsertFeedBack reads the patient, visit,
    ''' form, employee, type and admission fields, while CancelFeedBack reads the status and user
    ''' fields plus FeedBackSlNo.
    ''' </summary>
    Public Class PFeedBackDto
        ''' <summary>
        ''' InsertFeedBack never sets this, so the database assigns it; CancelFeedBack uses it to
        ''' pick the row.
        ''' </summary>
        Public Property FeedBackSlNo As Long
        Public Property PatientNo As String
        Public Property IPNo As String
        Public Property FeedBackFormSlNo As Long
        Public Property AssignedEmployee As String
        Public Property FeedBackType As String
        Public Property AdmissionDate As Date
        Public Property ClosedStatus As Boolean
        Public Property CancelledStatus As Boolean
        Public Property CancelledUser As String
        Public Property UserCode As String
    End Class
End Namespace
