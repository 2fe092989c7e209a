Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test database: reset to tests/Seed.sql, then changed and read with plain SQL.
''' </summary>
Public Module TestDb

    Public Sub Reset()
        Execute(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Seed.sql")))
    End Sub

    Public Sub Execute(ByVal sql As String)
        Scalar(sql)
    End Sub

    Public Function Scalar(ByVal sql As String) As String
        Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("RadiologyDb").ConnectionString)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                Return Convert.ToString(command.ExecuteScalar())
            End Using
        End Using
    End Function

End Module

''' <summary>
''' A browser's session with the started site: it keeps the cookies and posts the last page's form
''' back with the fields a browser would send.
''' </summary>
Public Class Browser
    Public Shared ReadOnly Root As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("HTTP_PORT"), "8080")
    Public Const PagePath As String = "/Radiology/RadiologyResultPrinting.aspx?Module=RAD"
    Private ReadOnly cookies As New CookieContainer
    Public Property Html As String
    Public Property Url As String
    Private inputs As List(Of Dictionary(Of String, String))
    Public Fields As Dictionary(Of String, String)

    ''' <summary>Signs in through the stand-in and opens the printing page.</summary>
    Public Shared Function SignedIn() As Browser
        Dim browser As New Browser
        browser.Send(PagePath, Nothing)
        browser.Fields("UserCode") = "U1"
        browser.Fields("UserName") = "Tester"
        browser.Fields("HoCode") = "H1"
        browser.Send(New Uri(browser.Url).PathAndQuery, browser.Fields)
        Return browser
    End Function

    ''' <summary>GETs the path, or POSTs the fields to it, following redirects.</summary>
    Public Function Send(ByVal path As String, ByVal form As Dictionary(Of String, String)) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(Root & path), HttpWebRequest)
        request.CookieContainer = cookies
        If form IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim body As String = String.Join("&", form.Select(Function(f) Uri.EscapeDataString(f.Key) & "=" & Uri.EscapeDataString(f.Value)))
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(body)
            End Using
        End If
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse), reader As New StreamReader(response.GetResponseStream())
            Url = response.ResponseUri.ToString()
            Html = reader.ReadToEnd()
        End Using
        inputs = Regex.Matches(Html, "<input\b[^>]*>", RegexOptions.IgnoreCase).Cast(Of Match).Select(Function(m) Attributes(m.Value)).ToList()
        Fields = New Dictionary(Of String, String)
        For Each input As Dictionary(Of String, String) In inputs.Where(Function(i) i.ContainsKey("name"))
            Dim type As String = If(input.ContainsKey("type"), input("type").ToLower(), "text")
            If type = "hidden" OrElse type = "text" OrElse ((type = "checkbox" OrElse type = "radio") AndAlso input.ContainsKey("checked")) Then
                Fields(input("name")) = If(input.ContainsKey("value"), input("value"), If(type = "text" OrElse type = "hidden", "", "on"))
            End If
        Next
        For Each selectTag As Match In Regex.Matches(Html, "<select name=""([^""]+)""[\s\S]*?<option[^>]*selected[^>]*value=""([^""]*)""")
            Fields(selectTag.Groups(1).Value) = selectTag.Groups(2).Value
        Next
        Return Html
    End Function

    Private Shared Function Attributes(ByVal tag As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each attribute As Match In Regex.Matches(tag, "([\w-]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'))?")
            result(attribute.Groups(1).Value.ToLower()) = WebUtility.HtmlDecode(attribute.Groups(2).Value & attribute.Groups(3).Value)
        Next
        Return result
    End Function

    ''' <summary>The posted name of the page's control with this server ID.</summary>
    Public Function PostedName(ByVal id As String) As String
        Return Regex.Match(Html, "name=""([^""]*\$" & id & ")""").Groups(1).Value
    End Function

    Public Sub SetField(ByVal id As String, ByVal value As String)
        Fields(PostedName(id)) = value
    End Sub

    Public Sub Tick(ByVal id As String, Optional ByVal ticked As Boolean = True)
        If ticked Then Fields(PostedName(id)) = "on" Else Fields.Remove(PostedName(id))
    End Sub

    ''' <summary>Ticks the listed bill and posts btndummy, as its checkbox's script does.</summary>
    Public Sub TickBill(ByVal billNo As String)
        Dim hidden As Dictionary(Of String, String) = inputs.First(Function(i) i.ContainsKey("name") AndAlso i("name").EndsWith("$hidBillNo") AndAlso i("value") = billNo)
        Fields(hidden("name").Replace("$hidBillNo", "$chkItems")) = "on"
        PostBack("btndummy")
    End Sub

    ''' <summary>Posts the form back as __doPostBack does for the control with this server ID.</summary>
    Public Function PostBack(ByVal id As String) As String
        Fields("__EVENTTARGET") = PostedName(id)
        Fields("__EVENTARGUMENT") = ""
        Return Send(PagePath, Fields)
    End Function

    ''' <summary>The text of the page's element with this server ID.</summary>
    Public Function Text(ByVal id As String) As String
        Return Regex.Match(Html, "id=""[^""]*_" & id & """[^>]*>([^<]*)<").Groups(1).Value.Trim()
    End Function

    ''' <summary>The bill numbers that the list shows, in order.</summary>
    Public Function ListedBills() As List(Of String)
        Return inputs.Where(Function(i) i.ContainsKey("name") AndAlso i("name").EndsWith("$hidBillNo")).Select(Function(i) i("value")).ToList()
    End Function

    ''' <summary>Opens the report stand-in's URL that the page's script would open.</summary>
    Public Function OpenReport() As String
        Dim url As String = Regex.Match(Html, "PrintPreview\('([^']*)'\)").Groups(1).Value
        Return Send("/Radiology/" & url, Nothing)
    End Function

End Class
