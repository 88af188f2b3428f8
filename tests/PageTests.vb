' Drives the running site (./serve dotnet test tests) as a browser would: the sign-in stand-in, cookies, the page, its page methods and postback.
Public Class PageTests
    ''' <summary>
    ''' The port comes from the PORT environment variable, or 8080 when it is unset.
    ''' </summary>
    Private Shared ReadOnly Site As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080") & "/"
    Private Shared ReadOnly PagePath As String = "LabResult/ResultPrintBlockUnBlock.aspx"
    ''' <summary>
    ''' Eight hex digits of a fresh GUID per test-class instance. Each test therefore gets its own
    ''' hospital, user, bill and patient codes and does not see rows from other tests in the shared
    ''' database.
    ''' </summary>
    Private ReadOnly Id As String = Guid.NewGuid().ToString("N").Substring(0, 8)

    Private Shared Function Db(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Dim path As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/App_Data/Lab.db")
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & path), cmd As New Mono.Data.Sqlite.SqliteCommand(sql, con)
            con.Open()
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' The cookie container keeps the session cookie from Login.aspx for the later requests. An
    ''' empty lbCode makes the page look up the hospital's first outlet.
    ''' </summary>
    Private Function SignIn(Optional ByVal lbCode As String = "") As HttpClient
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New Net.CookieContainer()}) With {.BaseAddress = New Uri(Site)}
        client.PostAsync("Login.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {
            {"HoCode", "H" & Id}, {"UserCode", "U" & Id}, {"UserName", "Tester"}, {"LbCode", lbCode}})).Result.EnsureSuccessStatusCode()
        Return client
    End Function

    ''' <summary>
    ''' Adds one bill with two results, T1 and T2, that share PD_CODE P1 and BMC_CNT 1. Blocking one
    ''' test can then be told apart from blocking the whole bill.
    ''' </summary>
    Private Sub AddBill()
        For Each test As String In {"T1", "T2"}
            Db("INSERT INTO LAB_RESULT (PD_CODE, BMC_SLNO, BMC_CNT, TEST_PD_CODE, PT_NO, PT_NAME) VALUES ('P1', @p0, '1', @p1, @p2, 'Jane Roe')", "B" & Id, test, "PT" & Id)
        Next
    End Sub

    Private Function Blocked(ByVal test As String) As String
        Return Db("SELECT PRINT_BLOCK FROM LAB_RESULT WHERE BMC_SLNO = @p0 AND TEST_PD_CODE = @p1", "B" & Id, test)
    End Function

    ''' <summary>
    ''' ASP.NET page methods wrap their return value as {"d": value}, so only that property is
    ''' returned.
    ''' </summary>
    Private Function PageMethod(ByVal client As HttpClient, ByVal name As String, ByVal json As String) As String
        Dim answer As String = client.PostAsync(PagePath & "/" & name, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
        Return New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, String))(answer)("d")
    End Function

    ''' <summary>
    ''' Sends Mode "B" (block) for test T1. The doubled braces are literal braces in String.Format:
    ''' {0} is Id, {1} is chkAll and {2} is the reason.
    ''' </summary>
    Private Function Save(ByVal client As HttpClient, ByVal chkAll As String, ByVal reason As String) As String
        Return PageMethod(client, "SavePrintUnBlock", String.Format("{{""paramData"":{{""Pd_CODE"":""P1"",""BmcSlno"":""B{0}"",""BmcCnt"":""1"",""testPD_CODE"":""T1"",""PtNo"":""PT{0}""," &
            """chkAll"":""{1}"",""Reason"":""{2}"",""Mode"":""B"",""Dblveri"":""N"",""FromVerification"":""N""}}}}", Id, chkAll, reason))
    End Function

    <Fact>
    Public Sub PageWithoutSessionRedirectsToLogin()
        ' Automatic redirects are off, so the 302 itself is seen. There are no cookies, so there
        ' is no session.
        Dim client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri(Site)}
        Dim response As HttpResponseMessage = client.GetAsync(PagePath).Result
        Assert.Equal(Net.HttpStatusCode.Found, response.StatusCode)
        Assert.EndsWith("/Login.aspx", response.Headers.Location.ToString())
    End Sub

    <Fact>
    Public Sub PageListsClinicsAndSearchKindsByOutletSetting()
        Db("INSERT INTO MULTI_HOSPITAL (MH_CODE, MHC_DESC) VALUES (@p0, @p1)", "C" & Id, "Clinic " & Id)
        ' Signing in without an outlet picks L1, the first by code, whose 'Y' lists Service#.
        ' Signing in with L2, whose setting is 'N', hides it.
        Db("INSERT INTO LAB_OUTLET (HO_CODE, LB_CODE, ENABLE_SRVCE_NOSEARCH) VALUES (@p0, 'L1', 'Y'), (@p0, 'L2', 'N')", "H" & Id)
        Dim html As String = SignIn().GetStringAsync(PagePath & "?SearchSelection=PW").Result
        Assert.Contains("<option value=""C" & Id & """>Clinic " & Id & "</option>", html)
        Assert.Contains("<option selected=""selected"" value=""PW""", html)
        Assert.Contains("Service# Wise", html)
        html = SignIn("L2").GetStringAsync(PagePath).Result
        Assert.Contains("<option selected=""selected"" value=""BW""", html)
        Assert.DoesNotContain("Service# Wise", html)
    End Sub

    <Fact>
    Public Sub SaveBlocksOneResultOrTheWholeBillAndRefusesAnEmptyReason()
        AddBill()
        Dim client As HttpClient = SignIn()
        ' An empty reason must answer "F" and leave T1 unblocked.
        Assert.Equal("F", Save(client, "N", ""))
        Assert.Equal("N", Blocked("T1"))
        Assert.Equal("T", Save(client, "N", "Unpaid"))
        Assert.Equal("Y", Blocked("T1"))
        Assert.Equal("N", Blocked("T2"))
        ' chkAll "Y" now blocks T2 as well. The failed call wrote no log row, hence the count of
        ' two.
        Assert.Equal("T", Save(client, "Y", "Unpaid"))
        Assert.Equal("Y", Blocked("T2"))
        Assert.Equal(2L, Db("SELECT COUNT(*) FROM LAB_PRINT_BLOCK_LOG WHERE BMC_SLNO = @p0 AND USER_CODE = @p1", "B" & Id, "U" & Id))
    End Sub

    <Fact>
    Public Sub UnblockPostbackClearsTheFlag()
        AddBill()
        Db("UPDATE LAB_RESULT SET PRINT_BLOCK = 'Y' WHERE BMC_SLNO = @p0", "B" & Id)
        Dim client As HttpClient = SignIn()
        Dim html As String = client.GetStringAsync(PagePath).Result
        ' The view state from the GET is sent back so the postback is accepted. The event target
        ' raises btnUnBlock's ServerClick.
        Dim viewState As String = Text.RegularExpressions.Regex.Match(html, "id=""__VIEWSTATE"" value=""([^""]*)""").Groups(1).Value
        Dim form As New Dictionary(Of String, String) From {{"__EVENTTARGET", "btnUnBlock"}, {"__EVENTARGUMENT", ""}, {"__VIEWSTATE", viewState},
            {"hidUBpdCode", "P1"}, {"hidUBBmcSlno", "B" & Id}, {"hidUBBmcCnt", "1"}, {"hidUBTestPdCode", "T1"}, {"hidUBPtNo", "PT" & Id}, {"txtUBReason", "Paid"}}
        ' The form omits chkUbCheckAll, so the box is unchecked and only T1 is unblocked, while T2
        ' stays blocked.
        html = client.PostAsync(PagePath, New FormUrlEncodedContent(form)).Result.Content.ReadAsStringAsync().Result
        Assert.Contains("Result print unblocked", html)
        Assert.Equal("N", Blocked("T1"))
        Assert.Equal("Y", Blocked("T2"))
    End Sub

    <Fact>
    Public Sub LookUpFindsTheBillsResultOrNothing()
        AddBill()
        Dim client As HttpClient = SignIn()
        ' The lookup's ordering makes T1 the returned row. An unknown bill returns "".
        Dim found As String = PageMethod(client, "GetResultDetails", "{""searchType"":""BW"",""searchValue"":""B" & Id & """}")
        Dim result As Dictionary(Of String, String) = New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, String))(found)
        Assert.Equal("T1", result("TEST_PD_CODE"))
        Assert.Equal("Jane Roe", result("PT_NAME"))
        Assert.Equal("", PageMethod(client, "GetResultDetails", "{""searchType"":""BW"",""searchValue"":""none" & Id & """}"))
    End Sub

    <Fact>
    Public Sub SiteServesTheScriptsThePageLoads()
        Dim client As New HttpClient With {.BaseAddress = New Uri(Site)}
        Assert.Contains("function GetBIllNumber", client.GetStringAsync("include/Script/Lab/labGeneral.js").Result)
        Assert.Contains("jQuery", client.GetStringAsync("Include/Script/Jquery/jquery.min.js").Result)
    End Sub
End Class
