Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

' The page through the host that ./run.sh test starts: postbacks go as the page's UpdatePanel sends them.
Public Class PageTests

    Private Const Site As String = "http://127.0.0.1:8080"
    Private Const PageUrl As String = "/NS/DietPendingList.aspx?Pt_No=P001&IpNo=IP001"
    ''' <summary>
    ''' The cookie container keeps the session cookie, so a user code stored by the sign-in request
    ''' is seen by later postbacks from the same client.
    ''' </summary>
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(Site)}

    Public Sub New()
        LoadSample()
    End Sub

    ' "Diet Type/Timing" of each row of the grid.
    Private Shared Function Rows(ByVal html As String) As List(Of String)
        ' Matches two left-aligned text cells followed by a cell that opens with an input. For
        ' example, "Diabetic Diet" and "Lunch" give "Diabetic Diet/Lunch". A cell that holds
        ' markup does not match.
        Return (From m As Match In Regex.Matches(html, "<td align=""left"">([^<]*)</td><td align=""left"">([^<]*)</td><td>\s*<input")
                Select m.Groups(1).Value & "/" & m.Groups(2).Value).ToList()
    End Function

    Private Shared Function SaveButton(ByVal html As String) As String
        ' Only the opening tag is returned, so a check for "disabled" looks at its attributes
        ' alone.
        Return Regex.Match(html, "<button[^>]*id=""btSave""[^>]*>").Value
    End Function

    ' Posts the page's hidden fields back with an event on target and the given fields, as an async postback.
    Private Function PostBack(ByVal html As String, ByVal target As String, ByVal argument As String, ByVal ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String)
        ' Copies every hidden input, view state included, with its HTML-decoded value. Name and
        ' value are found separately, so attribute order does not matter.
        For Each m As Match In Regex.Matches(html, "<input[^>]*type=""hidden""[^>]*>")
            Dim name As String = Regex.Match(m.Value, "name=""([^""]*)""").Groups(1).Value
            form(name) = WebUtility.HtmlDecode(Regex.Match(m.Value, "value=""([^""]*)""").Groups(1).Value)
        Next
        ' The "panel|control" value tells the ScriptManager which UpdatePanel and which control
        ' raised the async postback.
        form("ScriptManager1") = "UpdatePanel1|" & target
        form("__EVENTTARGET") = target
        form("__EVENTARGUMENT") = argument
        form("__ASYNCPOST") = "true"
        For Each field As String In fields
            ' "on" is what a browser posts for a ticked checkbox that has no value attribute.
            form(field) = "on"
        Next
        Dim request As New HttpRequestMessage(HttpMethod.Post, PageUrl) With {.Content = New FormUrlEncodedContent(form)}
        ' This header makes the server answer with an UpdatePanel delta instead of a full page,
        ' and the tests search that text directly.
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Return _client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
    End Function

    <Fact>
    Public Sub ListsPendingDietsWithAgeAndSave()
        Dim html As String = _client.GetStringAsync(PageUrl).Result
        ' Twelve rows are pending but the first page shows ten; page two holds the other two.
        Assert.Equal(10, Rows(html).Count)
        Assert.Equal("Diabetic Diet/Lunch", Rows(html)(0))
        Assert.Contains(">34Y 2M</span>", html)
        Assert.DoesNotContain("No pending diets", html)
        Assert.DoesNotContain("disabled", SaveButton(html))

        html = _client.GetStringAsync("/NS/DietPendingList.aspx?Pt_No=P002&IpNo=IP002").Result
        Assert.Empty(Rows(html))
        Assert.Contains("No pending diets", html)
        Assert.Contains("disabled=""disabled""", SaveButton(html))
    End Sub

    <Fact>
    Public Sub PageTwoShowsTheRest()
        Dim html As String = PostBack(_client.GetStringAsync(PageUrl).Result, "grdPatientsDiet", "Page$2")
        Assert.Equal({"Liquid Diet/Snacks", "Soft Diet/Breakfast"}, Rows(html))
    End Sub

    <Fact>
    Public Sub SavesTickedRowsAsServedByTheSignedInUser()
        ' The handler stores N07 as the session user and redirects. HttpClient follows the
        ' redirect, so html is the list page.
        Dim html As String = _client.GetStringAsync("/SignIn.ashx?UserCode=N07&ReturnUrl=" & Uri.EscapeDataString(PageUrl)).Result
        ' These are the checkboxes of the first two grid rows, and the count below shows they
        ' belong to db_slno 101.
        html = PostBack(html, "btSave", "", "grdPatientsDiet$ctl02$chkMark", "grdPatientsDiet$ctl03$chkMark")
        Assert.Contains("ShowError('Info','Data Saved')", html)
        Assert.Equal(10, Rows(html).Count)
        Assert.DoesNotContain("Diabetic Diet/Lunch", Rows(html))
        Assert.DoesNotContain("Liquid Diet/Dinner", Rows(html))
        Assert.Equal(2L, Scalar("SELECT count(*) FROM diet_booking WHERE db_slno = 101 AND dbc_mark = 'Y' AND dbd_markdate = current_date AND dbc_markuser = 'N07'"))
    End Sub

    <Fact>
    Public Sub SaveAnswersNoDataAndFailure()
        Dim html As String = _client.GetStringAsync(PageUrl).Result
        Assert.Contains("ShowError('Warning','No data to Save')", PostBack(html, "btSave", ""))

        ' With row 101/1 gone, its update touches no row, so the whole save is rolled back.
        Scalar("DELETE FROM diet_booking WHERE db_slno = 101 AND dbn_order = 1")
        Assert.Contains("ShowError('Error','Failed to save')", PostBack(html, "btSave", "", "grdPatientsDiet$ctl02$chkMark", "grdPatientsDiet$ctl03$chkMark"))
        ' Twelve rows minus the deleted one leaves eleven, and none of them is marked.
        Assert.Equal(11, Scalar("SELECT count(*) FROM diet_booking WHERE ip_no = 'IP001' AND dbc_mark = 'N'"))
    End Sub

    <Fact>
    Public Sub SaveFaultIsReportedAndGoesToTheLogFile()
        Dim log As String = Path.Combine(Root, "src", "App_Data", "DietPending.log")
        ' Only what this test appends is read later; a missing file counts as length zero.
        Dim before As Long = If(File.Exists(log), New FileInfo(log).Length, 0)
        Dim html As String = _client.GetStringAsync(PageUrl).Result
        ' Renaming the table makes the update throw instead of matching no row. Finally renames it
        ' back for the later tests.
        Scalar("ALTER TABLE diet_booking RENAME TO diet_booking_gone")
        Try
            Assert.Contains("ShowError('Error','Failed to save')", PostBack(html, "btSave", "", "grdPatientsDiet$ctl02$chkMark"))
        Finally
            Scalar("ALTER TABLE diet_booking_gone RENAME TO diet_booking")
        End Try
        Dim added As String = File.ReadAllText(log).Substring(CInt(before))
        ' The new entry names the failing handler and carries the database error that mentions the
        ' table.
        Assert.Contains("Method : btSave_ServerClick", added)
        Assert.Contains("diet_booking", added)
    End Sub

End Class
