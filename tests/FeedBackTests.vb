' Runs against the site that run.sh serves on 127.0.0.1:8080, and reads its database (PF_DB).
Public Class FeedBackTests
    ''' <summary>
    ''' Redirects are not followed so tests can read the Location header. The handler keeps cookies,
    ''' so a session started by /Login.aspx carries over to later calls on the same client.
    ''' </summary>
    Private ReadOnly objClient As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri("http://127.0.0.1:8080")}
    ''' <summary>
    ''' Each test gets a fresh 32-hex-digit patient prefix, so the LIKE in Query matches only rows
    ''' that this test inserted.
    ''' </summary>
    Private ReadOnly sPatient As String = Guid.NewGuid().ToString("N")

    ' Calls a web method of the page as its script does.
    Private Function Post(sMethod As String, sJson As String) As HttpResponseMessage
        Return objClient.PostAsync("/PF/PFeedBackHome.aspx/" & sMethod, New StringContent(sJson, Encoding.UTF8, "application/json")).Result
    End Function

    Private Function Generate(sPtNo As String, sIpNo As String, sFormSlNo As String, sType As String, sAdmtDate As String, Optional bSignIn As Boolean = True) As HttpResponseMessage
        ' With bSignIn False the call goes out without a session, as an anonymous caller would
        ' send it.
        If bSignIn Then objClient.GetAsync("/Login.aspx?UserCode=U8&HoCode=H").Wait()
        ' The employee is always E1.
        Return Post("GenerateFeedBack", $"{{""sPtNo"":""{sPtNo}"",""sIpNo"":""{sIpNo}"",""sFormSlNo"":""{sFormSlNo}"",""sEmpNo"":""E1"",""sType"":""{sType}"",""sAdmtDate"":""{sAdmtDate}""}}")
    End Function

    ' The rows that the SQL selects, columns joined by spaces and rows by |; @p0 matches this test's patients.
    Private Function Query(sSql As String) As String
        Using objCon As New SqliteConnection("Data Source=" & Environment.GetEnvironmentVariable("PF_DB")), objCmd As New SqliteCommand(sSql, objCon)
            ' The trailing % also matches the prefix followed by "A" or "B", which tests use for
            ' two patients.
            objCmd.Parameters.AddWithValue("@p0", sPatient & "%")
            objCon.Open()
            Dim lstRows As New List(Of String)
            Using objReader = objCmd.ExecuteReader()
                While objReader.Read()
                    ' NULL columns join as empty text. For example, an empty CancelledUser and
                    ' UserCode appear as "0 0  " in the cancel test.
                    lstRows.Add(String.Join(" ", Enumerable.Range(0, objReader.FieldCount).Select(Function(i) objReader(i))))
                End While
            End Using
            Return String.Join("|", lstRows)
        End Using
    End Function

    <Fact>
    Public Sub PageAndWebMethodsSendToSignInThenPageShowsHospitalSettingDateAndUser()
        ' All three calls are made before any sign-in on this client, and each one must redirect
        ' to the sign-in page.
        For Each objResponse In {objClient.GetAsync("/PF/PFeedBackHome.aspx").Result, Generate(sPatient, "", "5", "O", "", False), Post("CancelFeedBack", "{""spfbSlNo"":""0"",""sUserCode"":""U9""}")}
            Assert.Equal("/Login.aspx", objResponse.Headers.Location?.ToString())
        Next
        ' Only HY gets a row, with 'Y'. HN has none, yet the page is expected to show 'N', which
        ' is the second letter of the code.
        Query("INSERT OR REPLACE INTO PFOPDRoomSettings VALUES ('HY', 'Y')")
        For Each sHoCode As String In {"HY", "HN"}
            objClient.GetAsync("/Login.aspx?UserCode=U7&HoCode=" & sHoCode).Wait()
            Dim sPage As String = objClient.GetStringAsync("/PF/PFeedBackHome.aspx?callTo=Doc").Result
            Assert.Contains($"hdWithoutOPDRooms"" type=""hidden"" value=""{sHoCode(1)}""", sPage)
            Assert.Contains($"id=""txtSelectedDate"" value=""{Date.Today:dd/MM/yyyy}""", sPage)
            Assert.Contains("SetDocScreen('Doc')", sPage)
            Assert.Contains("var sUserCode = 'U7'", sPage)
        Next
    End Sub

    <Fact>
    Public Sub GenerateFeedBackStoresEachInpatientAsTypeI()
        ' Patients, IP numbers and dates are split on "*" and paired by position. Type "D" is
        ' expected to be stored as "I" for each one.
        Assert.Equal("{""d"":""success""}", Generate(sPatient & "A*" & sPatient & "B", "IP1*IP2", "5", "D", "01/02/2026*28/02/2026").Content.ReadAsStringAsync().Result)
        ' date() normalises the stored date to yyyy-MM-dd. 28/02/2026 becoming 2026-02-28 shows
        ' that the input is read day first.
        Assert.Equal("IP1 I 5 E1 2026-02-01|IP2 I 5 E1 2026-02-28",
                     Query("SELECT IPNo, FeedBackType, FeedBackFormSlNo, AssignedEmployee, date(AdmissionDate) FROM PFeedBack WHERE PatientNo LIKE @p0 ORDER BY PatientNo"))
    End Sub

    <Fact>
    Public Sub GenerateFeedBackStoresOutpatientAsTypeOWithoutIpNo()
        Generate(sPatient, "IP1", "5", "O", "01/02/2026").EnsureSuccessStatusCode()
        ' "O " is type O followed by an empty IPNo, so the IP1 that was sent is dropped.
        Assert.Equal("O ", Query("SELECT FeedBackType, IPNo FROM PFeedBack WHERE PatientNo LIKE @p0"))
    End Sub

    <Fact>
    Public Sub GenerateFeedBackWithFormNumberNotANumberFailsAndStoresNothing()
        ' A form number that is not numeric must fail with 500 and leave no row behind.
        Assert.Equal(HttpStatusCode.InternalServerError, Generate(sPatient, "", "x", "O", "").StatusCode)
        Assert.Equal("", Query("SELECT * FROM PFeedBack WHERE PatientNo LIKE @p0"))
    End Sub

    <Fact>
    Public Sub CancelFeedBackMarksOnlyThatFeedBackCancelledByTheSignedInUser()
        Generate(sPatient & "A*" & sPatient & "B", "", "5", "O", "")
        ' The lower serial number belongs to the first row inserted.
        Dim sSlNo As String = Query("SELECT min(FeedBackSlNo) FROM PFeedBack WHERE PatientNo LIKE @p0")
        Post("CancelFeedBack", $"{{""spfbSlNo"":""{sSlNo}"",""sUserCode"":""U9""}}").EnsureSuccessStatusCode()
        ' U9 was sent, but both user columns are expected to hold U8, the user signed in by
        ' Generate. The second patient's row stays unchanged.
        Assert.Equal("0 1 U8 U8|0 0  ", Query("SELECT ClosedStatus, CancelledStatus, CancelledUser, UserCode FROM PFeedBack WHERE PatientNo LIKE @p0 ORDER BY PatientNo"))
    End Sub
End Class
