Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql

''' <summary>
''' A browser on the running site (BEDSHIFT_URL): keeps its cookies, signs in through the stand-in
''' and posts back the form of the last page it got, as the page's buttons do.
''' </summary>
Public Class SiteClient
    Private ReadOnly oClient As HttpClient
    Public Property Html As String
    Public Property Address As Uri

    Public Sub New(Optional ByVal bSignIn As Boolean = True)
        oClient = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {
            .BaseAddress = New Uri(Environment.GetEnvironmentVariable("BEDSHIFT_URL"))}
        If bSignIn Then
            Send(HttpMethod.Post, "/SignIn.aspx", New Dictionary(Of String, String) From {{"UserCode", "U1"}, {"HoCode", "HO1"}, {"OutletCode", "OUT1"}})
        End If
    End Sub

    Public Function Send(ByVal oMethod As HttpMethod, ByVal sPath As String, Optional ByVal oFields As Dictionary(Of String, String) = Nothing) As String
        Dim oRequest As New HttpRequestMessage(oMethod, sPath)
        If oFields IsNot Nothing Then
            oRequest.Content = New FormUrlEncodedContent(oFields)
        End If
        Dim oResponse As HttpResponseMessage = oClient.SendAsync(oRequest).Result
        Address = oResponse.RequestMessage.RequestUri
        Html = oResponse.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    Public Function PostJson(ByVal sPath As String, ByVal sJson As String) As String
        Return oClient.PostAsync(sPath, New StringContent(sJson, Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Posts the form's inputs, with the changes given, as a click on the button.</summary>
    Public Function PostBack(ByVal sButton As String, Optional ByVal oChanges As Dictionary(Of String, String) = Nothing) As String
        Dim oFields As New Dictionary(Of String, String)
        Dim sForm As String = Regex.Match(Html, "<form.*</form>", RegexOptions.Singleline).Value
        For Each oInput As Match In Regex.Matches(sForm, "<input\s[^>]*>")
            Dim sName As String = Attr(oInput.Value, "name"), sType As String = Attr(oInput.Value, "type")
            If (sType = "submit" AndAlso sName <> sButton) OrElse (sType = "checkbox" AndAlso Attr(oInput.Value, "checked") Is Nothing) Then
                Continue For
            End If
            oFields(sName) = If(sType = "checkbox", "on", If(Attr(oInput.Value, "value"), ""))
        Next
        For Each oChange In If(oChanges, New Dictionary(Of String, String))
            oFields(oChange.Key) = oChange.Value
        Next
        Return Send(HttpMethod.Post, Address.PathAndQuery, oFields)
    End Function

    ''' <summary>The value of the input, or the text of the element, with the id.</summary>
    Public Function Value(ByVal sId As String) As String
        Dim oInput As Match = Regex.Match(Html, "<input\s[^>]*id=""" & sId & """[^>]*>")
        If oInput.Success Then
            Return If(Attr(oInput.Value, "value"), "")
        End If
        Return WebUtility.HtmlDecode(Regex.Match(Html, "id=""" & sId & """[^>]*>(.*?)</", RegexOptions.Singleline).Groups(1).Value).Trim()
    End Function

    ''' <summary>The cells of each row of the held-beds table.</summary>
    Public Function HeldBeds() As List(Of String())
        Return Regex.Matches(Regex.Match(Html, "<table id=""tblBedList"".*?</table>", RegexOptions.Singleline).Value, "<tr style.*?</tr>", RegexOptions.Singleline).Cast(Of Match).
            Select(Function(oRow) Regex.Matches(oRow.Value, "<td>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match).Select(Function(oCell) Regex.Replace(oCell.Groups(1).Value, "<[^>]*>", "").Trim()).ToArray()).ToList()
    End Function

    ''' <summary>The name of the held-beds row's checkbox.</summary>
    Public Function HeldBedBox(ByVal iRow As Integer) As String
        Return Attr(Regex.Matches(Html, "<input\s[^>]*name=""[^""]*ChkSel""[^>]*>")(iRow).Value, "name")
    End Function

    Private Shared Function Attr(ByVal sTag As String, ByVal sName As String) As String
        Dim oMatch As Match = Regex.Match(sTag, "\s" & sName & "=""([^""]*)""")
        Return If(oMatch.Success, WebUtility.HtmlDecode(oMatch.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The first value of the query on the site's database (BEDSHIFT_DB).</summary>
    Public Shared Function Scalar(ByVal sSql As String) As Object
        Using oConn As New NpgsqlConnection(Environment.GetEnvironmentVariable("BEDSHIFT_DB"))
            oConn.Open()
            Return New NpgsqlCommand(sSql, oConn).ExecuteScalar()
        End Using
    End Function
End Class
