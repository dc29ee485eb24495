' Every test class resets the one sample database, so the classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A browser's session on the started site, and the sample data behind it.</summary>
Public Class Site

    Public Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Const PageUrl As String = "/PharmacyStore/POApproval.aspx"

    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New Net.CookieContainer()}) With {.BaseAddress = New Uri(Url)}

    ''' <summary>The page or the delta of the last answer; the next postback sends its fields.</summary>
    Public Html As String

    Public Shared Function RepoFile(ByVal relativePath As String) As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(folder, "db", "schema.sql"))
            folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return Path.Combine(folder, relativePath)
    End Function

    Public Shared Function Connect() As NpgsqlConnection
        Dim config = XDocument.Load(RepoFile("site/web.config"))
        Dim con As New NpgsqlConnection(config.Descendants("connectionStrings").Elements("add").First().Attribute("connectionString").Value)
        con.Open()
        Return con
    End Function

    Public Shared Sub ResetData()
        Using con = Connect(), cmd As New NpgsqlCommand(File.ReadAllText(RepoFile("db/schema.sql")) & File.ReadAllText(RepoFile("db/sample.sql")), con)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Shared Function Scalar(ByVal sql As String) As Object
        Using con = Connect(), cmd As New NpgsqlCommand(sql, con)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Signs in through the sign-in stand-in and returns the final address.</summary>
    Public Function SignIn(ByVal userCode As String) As String
        Return [Get]("/Login.aspx?UserCode=" & userCode & "&UserName=User%20" & userCode & "&HoCode=H1&StoreCounter=1")
    End Function

    Public Function [Get](ByVal path As String) As String
        Dim response = _client.GetAsync(path).Result
        Html = response.Content.ReadAsStringAsync().Result
        Return response.RequestMessage.RequestUri.AbsolutePath
    End Function

    ''' <summary>The update panel's postback of the button, as the browser sends it; returns the delta answer.</summary>
    Public Function PostBack(ByVal button As String, ByVal ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input[^>]*type=""(?:hidden|text)""[^>]*>")
            Dim name = Regex.Match(input.Value, "name=""([^""]+)""")
            If name.Success Then form(name.Groups(1).Value) = Net.WebUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)
        Next
        For Each hidden As Match In Regex.Matches(Html, "\|hiddenField\|([^|]+)\|([^|]*)\|")  ' as a delta answer sends them
            form(hidden.Groups(1).Value) = hidden.Groups(2).Value
        Next
        For i As Integer = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        form("ScriptManager2") = "UpdatePanel1|" & button
        form("__EVENTTARGET") = button
        form("__ASYNCPOST") = "true"
        Dim request As New HttpRequestMessage(HttpMethod.Post, PageUrl) With {.Content = New FormUrlEncodedContent(form)}
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Html = _client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    ''' <summary>The form name of a field in the list's row of the PO.</summary>
    Public Function RowField(ByVal pocSlno As Integer, ByVal field As String) As String
        Return Regex.Match(Html, "name=""(rptGRNWiseSearch\$ctl\d+\$)hidpocslno""[^>]*value=""" & pocSlno & """").Groups(1).Value & field
    End Function

    ''' <summary>Calls a page method with a JSON body and returns its answer.</summary>
    Public Function PageMethod(ByVal name As String, ByVal json As String) As String
        Dim response = _client.PostAsync(PageUrl & "/" & name, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result
        Dim answer = New Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(response.Content.ReadAsStringAsync().Result)
        Return CStr(answer("d"))
    End Function

End Class
