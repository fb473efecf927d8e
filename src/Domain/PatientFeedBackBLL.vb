Namespace Cylaza.Mediware.CAS.Domain
    Public Class PatientFeedBackBLL

        ' Runs one statement with its values as @p0, @p1, ...
        Private Function Execute(sSql As String, ParamArray arrValues() As Object) As Object
            ' Each call opens its own connection from the "PF" connection string, and Using
            ' disposes it, so no two statements share a connection or a transaction.
            Using objCon As New SqliteConnection(ConfigurationManager.ConnectionStrings("PF").ConnectionString), objCmd As New SqliteCommand(sSql, objCon)
                For i As Integer = 0 To arrValues.Length - 1
                    ' Names follow position, so the first value binds to @p0, the second to @p1,
                    ' and so on; the SQL must number its placeholders in the same order.
                    objCmd.Parameters.AddWithValue("@p" & i, arrValues(i))
                Next
                objCon.Open()
                ' ExecuteScalar gives the first column of the first row, or Nothing when no row
                ' comes back; the insert and update callers ignore it.
                Return objCmd.ExecuteScalar()
            End Using
        End Function

        ' "Y" where the hospital works without OPD rooms.
        Public Function GetPFOPDRoomSettings(sHoCode As String) As String
            ' A hospital with no settings row gives Nothing, and a NULL column gives DBNull;
            ' Convert.ToString turns both into an empty string.
            Return Convert.ToString(Execute("SELECT WithoutOPDRooms FROM PFOPDRoomSettings WHERE HoCode = @p0", sHoCode))
        End Function

        Public Sub InsertFeedBack(objPFDto As PFeedBackDto)
            ' FeedBackSlNo and the status and cancel columns are not written, so they take the
            ' table's defaults.
            Execute("INSERT INTO PFeedBack (PatientNo, IPNo, FeedBackFormSlNo, AssignedEmployee, FeedBackType, AdmissionDate) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                    objPFDto.PatientNo, objPFDto.IPNo, objPFDto.FeedBackFormSlNo, objPFDto.AssignedEmployee, objPFDto.FeedBackType, objPFDto.AdmissionDate)
        End Sub

        Public Sub CancelFeedBack(objPFDto As PFeedBackDto)
            ' An FeedBackSlNo that matches no row updates nothing and raises no error.
            Execute("UPDATE PFeedBack SET ClosedStatus = @p0, CancelledStatus = @p1, CancelledUser = @p2, UserCode = @p3 WHERE FeedBackSlNo = @p4",
                    objPFDto.ClosedStatus, objPFDto.CancelledStatus, objPFDto.CancelledUser, objPFDto.UserCode, objPFDto.FeedBackSlNo)
        End Sub

    End Class
End Namespace
