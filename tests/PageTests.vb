' Through the page as the host serves it (./start), posting the form as the browser does.
Public Class PageTests
    ''' <summary>
    ''' The tests need the site running at this address, with requisitions for patient 0000001234
    ''' and with 0000005678 as another patient.
    ''' </summary>
    Private Const PageUrl As String = "http://127.0.0.1:8480/Theatre/PatientNoWiseMedicineRequisition.aspx"
    ''' <summary>
    ''' This is the redirect CheckSession builds, because HttpUtility.UrlEncode writes "/" as
    ''' lowercase "%2f".
    ''' </summary>
    Private Const SignInPath As String = "/Login.aspx?ReturnUrl=%2fTheatre%2fPatientNoWiseMedicineRequisition.aspx"
    ''' <summary>
    ''' The cookie container keeps the session cookie, so a postback after SignIn counts as signed
    ''' in. xUnit builds a new instance per test, so each test starts with no cookies.
    ''' </summary>
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})

    Private Function SignIn() As String
        ' The handler follows redirects, so the body returned is the requisition page that the
        ' ReturnUrl leads to.
        Dim response = _client.PostAsync(New Uri(New Uri(PageUrl), SignInPath),
                                         New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"user", "tester"}})).Result
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ' Posts the page back as the hidden button named by target does, with the page's hidden state fields.
    Private Function PostBack(ByVal page As String, ByVal target As String, ByVal fields As Dictionary(Of String, String)) As String
        ' This copies each hidden field whose name starts with "__", such as the view state, and
        ' decodes its attribute escaping. The pattern relies on the attribute order type, name,
        ' id, value.
        For Each field As Match In Regex.Matches(page, "<input type=""hidden"" name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            fields(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        ' ASP.NET reads __EVENTTARGET to decide which control's handler runs.
        fields("__EVENTTARGET") = target
        Return _client.PostAsync(PageUrl, New FormUrlEncodedContent(fields)).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Function List(ByVal ptNo As String, ByVal theatre As Boolean, ByVal all As Boolean) As String
        Dim fields As New Dictionary(Of String, String) From {{"txtPtno", ptNo}}
        If theatre Then fields("chkTheatOutlet") = "on"
        If all Then fields("chkAll") = "on"
        ' Each list starts from a fresh sign-in and page load.
        Return PostBack(SignIn(), "btnrefresh", fields)
    End Function

    ' A click on the requisition drSlno of patient 0000001234's theatre list.
    Private Function ShowDetails(ByVal page As String, ByVal drSlno As String) As String
        ' The list's inputs are resent so the postback keeps the same patient and checkboxes.
        Return PostBack(page, "btnGetDetails", New Dictionary(Of String, String) From {{"txtPtno", "0000001234"}, {"chkTheatOutlet", "on"}, {"hidDrslno", drSlno}})
    End Function

    Private Shared Function Cells(ByVal page As String, ByVal pattern As String) As String()
        ' Group 0 (the whole match) is skipped and the other groups are joined. For example,
        ' "Ondansetron 4mg" and "4" give "Ondansetron 4mg 4".
        Return Regex.Matches(page, pattern).Select(Function(m) String.Join(" ", m.Groups.Values.Skip(1))).ToArray()
    End Function

    Private Shared Function Outlets(ByVal page As String) As String()
        ' (?s) lets the lazy .*? cross lines, so each clickable row yields its first 16%-wide
        ' cell.
        Return Cells(page, "(?s)onclick=""GetDetails\(this\);"">.*?<td style=""width:16% !important"">\s*(.*?)\s*</td>")
    End Function

    Private Shared Function Medicines(ByVal page As String) As String()
        Return Cells(page, "<td style=""width:78% !important"">\s*(.*?)\s*</td>\s*<td[^>]*>\s*(\d+)\s*</td>")
    End Function

    <Fact>
    Public Sub NotSignedIn_SentToSignIn_SignedIn_SeesPage()
        ' Redirects are turned off so the 302 response itself can be checked.
        Dim anonymous As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
        Dim response = anonymous.GetAsync(PageUrl).Result
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal(SignInPath, response.Headers.Location.OriginalString)
        Assert.Contains("id=""txtPtno""", SignIn())
    End Sub

    <Theory>
    <InlineData(True, False, "Cardiac Theatre|Main Theatre")>
    <InlineData(False, True, "Cardiac Theatre|Ward Pharmacy|Main Theatre")>
    <InlineData(True, True, "Cardiac Theatre|Main Theatre")>
    <InlineData(False, False, "")>
    Public Sub PatientNumber_ListsRequisitionsFromCheckedOutlets(ByVal theatre As Boolean, ByVal all As Boolean, ByVal expected As String)
        ' The spaces check trimming, and "1234" checks padding to ten digits.
        Dim page = List(" 1234 ", theatre, all)
        Assert.Matches("id=""txtPtno"" type=""text"" value=""0000001234""", page)
        ' The expectations make the theatre filter win when both boxes are checked, and list
        ' nothing when neither is.
        Assert.Equal(expected, String.Join("|", Outlets(page)))
        Assert.DoesNotContain("0000005678", page)
    End Sub

    <Theory>
    <InlineData(" X1234 ", "X1234")>
    <InlineData("", "")>
    Public Sub OtherPatientNumbers_StayTrimmed_ListNothing(ByVal typed As String, ByVal stored As String)
        ' A number with a non-digit is only trimmed, never padded, and matches no requisition.
        Dim page = List(typed, True, False)
        Assert.Matches("id=""txtPtno"" type=""text"" value=""" & stored & """", page)
        Assert.Empty(Outlets(page))
    End Sub

    <Fact>
    Public Sub Requisition_ListsItsMedicines_UnknownListsNone()
        Dim page = List("1234", True, False)
        ' Row 0 is the newest because the list is sorted newest first.
        Dim newest = Regex.Match(page, "id=""RptRequistions_\w+_hiddrgslno_0"" type=""hidden"" value=""(\d+)""").Groups(1).Value
        page = ShowDetails(page, newest)
        Assert.Equal({"Ondansetron 4mg 4", "Normal Saline 500ml 2", "Ceftriaxone 1g 1"}, Medicines(page))
        ' After a postback the page sets the client tables up again.
        Assert.Matches("<script type=""text/javascript"">//<!\[CDATA\[\s*SetRequestDataTable\(\);SetDetailsDataTable\(\);", page)
        page = ShowDetails(page, "999")
        Assert.Empty(Medicines(page))
    End Sub
End Class
