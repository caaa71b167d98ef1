Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.Script.Serialization
Imports Npgsql
Imports Xunit

' The tests share the database's one parameter row, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The site as start.sh serves it, and its database.</summary>
Public Class Site
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Const PageUrl As String = "/Indent/OutletTaxRateEditing.aspx"
    Private Const ConnectionString As String = "Host=localhost;Port=5432;Database=rateediting;Username=rateediting;Password=rateediting"

    ''' <summary>Runs the SQL with values as @p0, @p1, ...; returns the first column of the first row.</summary>
    Public Shared Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As Object
        Using con As New NpgsqlConnection(ConnectionString)
            con.Open()
            Using cmd As New NpgsqlCommand(text, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Shared Sub SetDecimals(ByVal places As Integer)
        Sql("DELETE FROM ho_param; INSERT INTO ho_param VALUES (@p0)", places)
    End Sub

    ''' <summary>
    ''' New data named after a new id: store S{id} of head office H{id}, category C{id}, taxes
    ''' T{id} (5%) and U{id} (12%), item I{id} with two batches in the store: D1{id} at cost 10,
    ''' sale 15, MRP 20 and D2{id} at cost 11, sale 16.5, MRP 22, both taxed T{id}.
    ''' </summary>
    Public Shared Function Seed(Optional ByVal mrpLessStock As String = "Y") As String
        Dim id As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Sql("INSERT INTO store VALUES ('S' || @p0, 'Store ' || @p0, 'H' || @p0, '1');" &
            " INSERT INTO med_category VALUES ('C' || @p0, 'Category ' || @p0, 'CA' || @p0);" &
            " INSERT INTO tax VALUES ('T' || @p0, 'Tax5 ' || @p0, 5), ('U' || @p0, 'Tax12 ' || @p0, 12);" &
            " INSERT INTO item VALUES ('I' || @p0, 'Item ' || @p0, 'IA' || @p0, 'C' || @p0, 'T' || @p0, @p1);" &
            " INSERT INTO item_stock VALUES ('I' || @p0, 'GRN', 'D1' || @p0, 1, 'S' || @p0, '2026-11-01', 'B1' || @p0, 20, 10, 15, 'T' || @p0)," &
            " ('I' || @p0, 'GRN', 'D2' || @p0, 1, 'S' || @p0, '2026-11-02', 'B2' || @p0, 22, 11, 16.5, 'T' || @p0)", id, mrpLessStock)
        Return id
    End Function
End Class

''' <summary>
''' One browser-like visit: a cookie session, and the page's form as a browser posts it (every
''' input but buttons and disabled boxes), sent as the UpdatePanel's asynchronous posts.
''' </summary>
Public Class PageSession
    Private ReadOnly _client As HttpClient
    Public ReadOnly Form As New Dictionary(Of String, String)
    ''' <summary>The page, or after a post the UpdatePanel's new content.</summary>
    Public Html As String
    ''' <summary>The startup scripts of the last post, such as ShowError('Info','...');.</summary>
    Public ReadOnly Scripts As New List(Of String)

    Public Sub New()
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(Site.BaseUrl)}
    End Sub

    Public Function GetResponse(ByVal url As String) As HttpResponseMessage
        Return _client.GetAsync(url).Result
    End Function

    ''' <summary>A new visit, signed in through the stand-in.</summary>
    Public Shared Function SignedIn(ByVal userCode As String, ByVal hoCode As String) As PageSession
        Dim page As New PageSession()
        page.GetResponse("/Login.aspx?UserCode=" & userCode & "&HoCode=" & hoCode)
        Return page
    End Function

    Public Function Open() As String
        Html = GetResponse(Site.PageUrl).Content.ReadAsStringAsync().Result
        ReadForm(Html)
        Return Html
    End Function

    ''' <summary>Signs in to the seeded head office and shows the seeded item's batches.</summary>
    Public Shared Function OpenItem(ByVal id As String) As PageSession
        Dim page As PageSession = SignedIn("U" & id, "H" & id)
        page.Open()
        page.Post("btnItemDetails", "txtStore", "Store " & id, "hdnStore", "S" & id, "txtItem", "Item " & id, "hdnItem", "I" & id,
                  "hdnMRPLessStk", CStr(Site.Sql("SELECT itc_mrpless_stockval FROM item WHERE it_code = 'I' || @p0", id)))
        Return page
    End Function

    ''' <summary>Sets the fields (name, value, ...) and posts the page as the control target does.</summary>
    Public Function Post(ByVal target As String, ByVal ParamArray nameValues() As String) As String
        For i As Integer = 0 To nameValues.Length - 1 Step 2
            Form(nameValues(i)) = nameValues(i + 1)
        Next
        Dim data As New Dictionary(Of String, String)(Form)
        data("ScriptManager1") = "UpdatePanel1|" & target
        data("__EVENTTARGET") = target
        data("__EVENTARGUMENT") = ""
        data("__ASYNCPOST") = "true"
        Dim request As New HttpRequestMessage(HttpMethod.Post, Site.PageUrl) With {.Content = New FormUrlEncodedContent(data)}
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        ReadDelta(_client.SendAsync(request).Result.Content.ReadAsStringAsync().Result)
        Return Html
    End Function

    ''' <summary>Calls the page method LoadAjax with paramData (key, value, ...); returns its answer.</summary>
    Public Function LoadAjax(ByVal ParamArray keyValues() As String) As String
        Dim paramData As New Dictionary(Of String, String)
        For i As Integer = 0 To keyValues.Length - 1 Step 2
            paramData(keyValues(i)) = keyValues(i + 1)
        Next
        Dim json As String = New JavaScriptSerializer().Serialize(New With {paramData})
        Dim answer As String = _client.PostAsync(Site.PageUrl & "/LoadAjax", New StringContent(json, Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
        Return New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, String))(answer)("d")
    End Function

    ''' <summary>The value of the named input in the last page or panel, "" when it has none.</summary>
    Public Function Value(ByVal name As String) As String
        Dim m As Match = Regex.Match(Html, "<input name=""" & Regex.Escape(name) & """[^>]*?value=""([^""]*)""")
        Return If(m.Success, HttpUtility.HtmlDecode(m.Groups(1).Value), "")
    End Function

    ' The delta is a run of "length|type|id|content|" entries.
    Private Sub ReadDelta(ByVal delta As String)
        Scripts.Clear()
        Dim i As Integer = 0
        While i < delta.Length
            Dim p1 As Integer = delta.IndexOf("|"c, i), p2 As Integer = delta.IndexOf("|"c, p1 + 1), p3 As Integer = delta.IndexOf("|"c, p2 + 1)
            Dim content As String = delta.Substring(p3 + 1, CInt(delta.Substring(i, p1 - i)))
            Dim id As String = delta.Substring(p2 + 1, p3 - p2 - 1)
            Select Case delta.Substring(p1 + 1, p2 - p1 - 1)
                Case "updatePanel"
                    Html = content
                    For Each name As String In Form.Keys.Where(Function(k) Not k.StartsWith("__")).ToList()
                        Form.Remove(name)
                    Next
                    ReadForm(content)
                Case "hiddenField"
                    Form(id) = content
                Case "scriptStartupBlock"
                    Scripts.Add(content)
                Case "error"
                    Throw New InvalidOperationException("The post failed: " & content)
            End Select
            i = p3 + 1 + content.Length + 1
        End While
    End Sub

    Private Sub ReadForm(ByVal html As String)
        For Each input As Match In Regex.Matches(html, "<input\b[^>]*>")
            Dim attributes As New Dictionary(Of String, String)
            For Each a As Match In Regex.Matches(input.Value, "([\w-]+)=""([^""]*)""")
                attributes(a.Groups(1).Value) = HttpUtility.HtmlDecode(a.Groups(2).Value)
            Next
            If attributes.ContainsKey("name") AndAlso attributes("type") <> "button" AndAlso Not attributes.ContainsKey("disabled") Then
                Form(attributes("name")) = If(attributes.ContainsKey("value"), attributes("value"), "")
            End If
        Next
        For Each selectTag As Match In Regex.Matches(html, "<select name=""([^""]+)"".*?</select>", RegexOptions.Singleline)
            Dim chosen As Match = Regex.Match(selectTag.Value, "<option selected=""selected"" value=""([^""]*)""")
            If Not chosen.Success Then chosen = Regex.Match(selectTag.Value, "<option[^>]*value=""([^""]*)""")
            Form(selectTag.Groups(1).Value) = chosen.Groups(1).Value
        Next
    End Sub
End Class
