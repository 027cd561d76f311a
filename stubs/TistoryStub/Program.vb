' A stand-in for the Tistory service, for running and testing xmLeader on a machine that can't reach
' it. It answers only what Form1 asks: signing in (login/), a blog's skin upload page
' (admin/skin/upload/) and the skin file upload (admin/skin/uploadFiles.php). The accounts come from
' accounts.txt beside the program; sessions live in memory and are gone when it stops.
' Usage: mono TistoryStub.exe PORT STORAGE_FOLDER
Imports System.IO
Imports System.Net
Imports System.Text

Module Program
    Private Class Blog
        Public Name As String
        Public Owner As String
        ''' <summary>The blog's skin folder, the same under the skin address and in the storage folder.</summary>
        Public SkinPath As String
    End Class

    Private Const SignInPage As String = "<html><body><form id=""LoginForm"" method=""post"" action=""/login/"">" &
        "<input name=""loginid""><input name=""password"" type=""password""><button>로그인</button></form></body></html>"
    Private ReadOnly Passwords As New Dictionary(Of String, String)
    Private ReadOnly Blogs As New List(Of Blog)
    ''' <summary>TSSESSION value to the signed-in account's e-mail.</summary>
    Private ReadOnly Sessions As New Dictionary(Of String, String)
    Private Port As Integer
    Private Storage As String

    Sub Main(ByVal args As String())
        Port = Integer.Parse(args(0))
        Storage = args(1)
        For Each line In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt"))
            Dim fields = line.Split(ControlChars.Tab)
            If line.StartsWith("#") OrElse fields.Length < 3 Then Continue For
            Passwords(fields(0)) = fields(1)
            For Each name In fields(2).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                Blogs.Add(New Blog With {.Name = name, .Owner = fields(0),
                          .SkinPath = "custom/blog/" & (Blogs.Count + 1) & "/" & (51000 + Blogs.Count) & "/skin/"})
            Next
        Next
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        listener.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & Port & "/")
        Do
            Dim context = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request = context.Request
        Dim body As String
        If request.HttpMethod = "POST" AndAlso request.Url.AbsolutePath = "/login/" Then
            body = SignIn(context)
        Else
            Dim parts = request.Url.AbsolutePath.Trim("/"c).Split(New Char() {"/"c}, 2)
            Dim blog = Blogs.Find(Function(b) b.Name = parts(0))
            Dim action = If(parts.Length = 2, request.HttpMethod & " " & parts(1), "")
            ' The upload page is asked for with the session cookie, the file upload with the session
            ' in the query string.
            Dim cookie = request.Cookies("TSSESSION")
            Dim session = If(action.StartsWith("POST"), request.QueryString("TSSESSION"), If(cookie Is Nothing, Nothing, cookie.Value))
            Dim owner As String = Nothing
            Dim allowed = blog IsNot Nothing AndAlso session IsNot Nothing AndAlso
                Sessions.TryGetValue(session, owner) AndAlso owner = blog.Owner
            If action = "GET admin/skin/upload" Then
                body = If(allowed, "<html><body><input type=""hidden"" id=""skinFolder"" value=""http://cfs.tistory.com/" &
                          blog.SkinPath & "images/""></body></html>", SignInPage)
            ElseIf action = "POST admin/skin/uploadFiles.php" Then
                body = If(allowed, Store(blog, request), "{""error"":true}")
            Else
                context.Response.StatusCode = 404
                body = "Not found"
            End If
        End If
        Dim bytes = Encoding.UTF8.GetBytes(body)
        context.Response.ContentType = "text/html; charset=utf-8"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>The account's blogs under "my tistory" and a new session, or the sign-in page again.</summary>
    Private Function SignIn(ByVal context As HttpListenerContext) As String
        Dim form As New Dictionary(Of String, String)
        Using reader As New StreamReader(context.Request.InputStream)
            For Each pair In reader.ReadToEnd().Split("&"c)
                Dim nameValue = pair.Split("="c)
                If nameValue.Length = 2 Then form(nameValue(0)) = Uri.UnescapeDataString(nameValue(1).Replace("+", " "))
            Next
        End Using
        Dim email As String = Nothing, password As String = Nothing, expected As String = Nothing
        If Not (form.TryGetValue("loginid", email) AndAlso form.TryGetValue("password", password) AndAlso
                Passwords.TryGetValue(email, expected) AndAlso password = expected) Then Return SignInPage
        Dim session = Guid.NewGuid().ToString("N")
        Sessions(session) = email
        context.Response.AppendHeader("Set-Cookie", "TSSESSION=" & session & "; path=/")
        Dim list As New StringBuilder("<html><body><h3>my tistory</h3><ul>")
        For Each blog In Blogs.FindAll(Function(b) b.Owner = email)
            list.Append("<li><a href=""http://127.0.0.1:" & Port & "/" & blog.Name & "/"">" & blog.Name & "</a></li>")
        Next
        Return list.Append("</ul></body></html>").ToString()
    End Function

    ''' <summary>Stores the multipart body's Filedata part in the blog's skin images folder.</summary>
    Private Function Store(ByVal blog As Blog, ByVal request As HttpListenerRequest) As String
        ' Latin-1 maps each byte to one character and back, so the file's bytes stay as they came.
        Dim latin1 = Encoding.GetEncoding(28591)
        Dim body As String
        Using buffer As New MemoryStream()
            request.InputStream.CopyTo(buffer)
            body = latin1.GetString(buffer.ToArray())
        End Using
        Dim boundary = "--" & request.ContentType.Substring(request.ContentType.IndexOf("boundary=") + 9)
        Dim first = body.IndexOf(boundary)
        If first < 0 Then Return "{""error"":true}"
        ' The line break after the first boundary is the one that the whole body uses.
        Dim newLine = If(body.Substring(first + boundary.Length).StartsWith(vbCrLf), vbCrLf, vbLf)
        ' A body without its closing boundary ("--" after the boundary) is malformed.
        If Not body.Contains(newLine & boundary & "--") Then Return "{""error"":true}"
        For Each part In body.Split({newLine & boundary}, StringSplitOptions.None)
            Dim headersEnd = part.IndexOf(newLine & newLine)
            Dim nameAt = part.IndexOf("filename=""")
            If headersEnd < 0 OrElse nameAt < 0 OrElse nameAt > headersEnd OrElse Not part.Contains("name=""Filedata""") Then Continue For
            nameAt += 10
            Dim fileName = Path.GetFileName(part.Substring(nameAt, part.IndexOf(""""c, nameAt) - nameAt))
            Dim folder = Path.Combine(Storage, blog.SkinPath, "images")
            Directory.CreateDirectory(folder)
            Dim stored = Path.Combine(folder, fileName)
            File.WriteAllBytes(stored, latin1.GetBytes(part.Substring(headersEnd + newLine.Length * 2)))
            Console.WriteLine(stored)
            Return "{""error"":false,""name"":""" & fileName & """}"
        Next
        Return "{""error"":true}"
    End Function
End Module
