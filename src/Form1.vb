' Logs in to a blog site with a form POST, lists the account's blog addresses, finds the skin file
' location of the chosen blog, and uploads a generated XML playlist there, showing its link. All
' requests share cookieJar, so the session cookies from the login are sent with every later
' request. The buttons depend on each other in order: Button1 fills cmbList, Button2 sets LOC and
' shows pMain, and Button3 needs both of these plus the TSSESSION cookie. The mouse handlers let
' the form be dragged by its surface.
Imports System.Net
Imports System.Text
Imports System.IO


Public Class Form1
    Public webClient As New WebClient  ' This will be our client
    ''' <summary>
    ''' Shared by every request method and replaced each time one is made.
    ''' </summary>
    Private hwrequest As HttpWebRequest
    ''' <summary>
    ''' bMove, lX and lY hold the drag state between MouseDown, MouseMove and MouseUp.
    ''' </summary>
    Private bMove As Boolean
    Private lY As Integer
    Private lX As Integer
    Private cookieJar As New CookieContainer
    ''' <summary>
    ''' Skin file base address, ending in "/skin/", set by Button2_Click and used by Button3_Click
    ''' to build the final link.
    ''' </summary>
    Dim LOC As String = ""

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Returns the body only when the status is 200. Another status without an exception gives an
    ''' empty string, and any exception gives "An error occurred: " plus its message, which
    ''' Button1_Click detects by that prefix.
    ''' </summary>
    Public Function WRequest(ByVal URL As String, ByVal method As String, ByVal POSTdata As String) As String
        Dim responseData As String = String.Empty
        Dim hwresponse As HttpWebResponse

        Try
            hwrequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            hwrequest.Accept = "*/*"
            hwrequest.AllowAutoRedirect = True
            hwrequest.Referer = "http://www.tistory.com/"
            hwrequest.UserAgent = "Mozilla/5.0 (Windows NT 6.1; WOW64) AppleWebKit/535.11 (KHTML, like Gecko) Chrome/17.0.963.56 Safari/535.11"
            ' Reusing cookieJar keeps the cookies the login sets, so later requests stay in the
            ' session.
            hwrequest.CookieContainer = cookieJar
            hwrequest.Timeout = 60000
            hwrequest.Method = method
            If hwrequest.Method = "POST" Then
                hwrequest.ContentType = "application/x-www-form-urlencoded"
                ' ASCII is enough here because Button1_Click escapes the values with
                ' Uri.EscapeDataString.
                Dim postEncoding As New ASCIIEncoding()
                Dim postByteArray() As Byte = postEncoding.GetBytes(POSTdata)
                ' ContentLength must be set before GetRequestStream is called.
                hwrequest.ContentLength = postByteArray.Length
                Dim postStream As Stream = hwrequest.GetRequestStream()
                postStream.Write(postByteArray, 0, postByteArray.Length)
                postStream.Close()
            End If
            hwresponse = DirectCast(hwrequest.GetResponse(), HttpWebResponse)
            If hwresponse.StatusCode = HttpStatusCode.OK Then
                Dim responseStream As StreamReader = New StreamReader(hwresponse.GetResponseStream)
                responseData = responseStream.ReadToEnd()
            End If
            hwresponse.Close()
        Catch e As Exception
            responseData = "An error occurred: " & e.Message
        End Try
        Return responseData
    End Function

    Private Sub Form1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        bMove = True
        ' Stores where the cursor was pressed, relative to the form.
        lX = e.X
        lY = e.Y
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If bMove Then

            ' Shifts the form by the distance the cursor moved from the stored point. For example,
            ' pressed at (10,20) and moved to (15,20), Left grows by 5.
            Me.Top = Me.Top - (lY - e.Y)
            Me.Left = Me.Left - (lX - e.X)

        End If
    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        bMove = False
        lX = 0
        lY = 0
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Declared with no parameters so txtPW_KeyDown can call it directly.
    ''' </summary>
    Private Sub Button1_Click() Handles Button1.Click
        Button1.Enabled = False
        Dim loginPage As String = WRequest(My.Settings.TistoryRoot & "login/", "POST", "loginid=" & Uri.EscapeDataString(txtID.Text) & "&password=" & Uri.EscapeDataString(txtPW.Text))
        Button2.Enabled = False
        cmbList.Items.Clear()
        ' A response that still contains the login form is treated as wrong credentials. This is
        ' checked before the connection test below.
        If InStr(loginPage, "LoginForm") <> 0 Then
            MsgBox("이메일 또는 비밀번호가 잘못되었습니다.", MsgBoxStyle.Exclamation, "오류")
            Button1.Enabled = True
        ElseIf InStr(loginPage, "An error occu") <> 0 Or InStr(loginPage, "my tistory") = 0 Then
            MsgBox("인터넷 접속에 문제가있습니다. ." & loginPage, MsgBoxStyle.Exclamation, "오류")
            Button1.Enabled = True
        Else
            loginPage = Mid(loginPage, InStr(loginPage, "<h3>my tistory</h3>"))
            ' Keeps text up to the "<" of the first "</ul>", so only links inside the list are
            ' scanned.
            loginPage = Mid(loginPage, 1, InStr(loginPage, "</ul>"))
            ' Each pass moves loginPage past the current link, so InStr finds the next one. The
            ' loop ends when none remain.
            Do Until InStr(loginPage, "<a href=""http://") = 0
                ' Adding 9 skips the nine characters of `<a href="`, so loginPage now starts at the
                ' blog address itself.
                loginPage = Mid(loginPage, InStr(loginPage, "<a href=""http://") + 9)
                Dim blogAddress As String = Mid(loginPage, 1, InStr(loginPage, ">") - 2)
                cmbList.Items.Add(blogAddress)
                Button2.Enabled = True
            Loop
            ' Selecting the first entry gives cmbList.Text an address for Button2_Click and
            ' Button3_Click.
            If cmbList.Items.Count > 0 Then cmbList.SelectedIndex = 0
            Button1.Enabled = True
        End If
    End Sub

    Private Sub pLogin_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pLogin.Paint

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim uploadPage As String = ""

        ' The path is appended to the chosen blog address with no separator added.
        hwrequest = DirectCast(WebRequest.Create(cmbList.Text & "admin/skin/upload/"), HttpWebRequest)
        hwrequest.AllowAutoRedirect = True
        hwrequest.Referer = "http://www.tistory.com/"
        hwrequest.UserAgent = "Mozilla/5.0 (Windows NT 6.1; WOW64) AppleWebKit/535.11 (KHTML, like Gecko) Chrome/17.0.963.56 Safari/535.11"
        hwrequest.CookieContainer = cookieJar
        hwrequest.Timeout = 60000
        hwrequest.Method = "GET"
        Try
            Dim hwresponse As HttpWebResponse = DirectCast(hwrequest.GetResponse(), HttpWebResponse)

            If hwresponse.StatusCode = HttpStatusCode.OK Then
                Dim responseStream As StreamReader = New StreamReader(hwresponse.GetResponseStream)
                uploadPage = responseStream.ReadToEnd()
            End If
            hwresponse.Close()
        Catch ex As WebException
            ' A timeout or an error status leaves uploadPage empty, so the message below is shown.
        End Try

        ' Without a skin location on the page, the message is shown and End stops the whole
        ' program.
        If InStr(uploadPage, "http://cfs.tistory.com/custom/blog/") = 0 Then
            MsgBox("통신 오류입니다. 잠시후 다시시도해주세요", MsgBoxStyle.Critical, "에러")
            End
        End If

        uploadPage = Mid(uploadPage, InStr(uploadPage, "http://cfs.tistory.com/custom/blog/"))
        ' InStr gives the start of "/skin/", and adding 5 keeps all six of its characters. If it
        ' starts at 40, 45 characters are kept, ending with the slash.
        uploadPage = Mid(uploadPage, 1, InStr(uploadPage, "/skin/") + 5)
        LOC = uploadPage
        ' Switches from the login panel to the main panel.
        pMain.Visible = True
        pLogin.Visible = False

    End Sub


    Private Sub pMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pMain.Paint

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim cookies = cookieJar.GetCookies(New Uri(My.Settings.TistoryRoot))

        Dim XML As String = txtXML.Text
        ' Hex ticks give each upload its own name, which is reused for the final link.
        Dim fName As String = DateTime.Now.Ticks.ToString("x") & ".xml"
        Dim cnt As Int64
        Dim attachmentName As String
        Dim trackList As String = "<!-- GENERATED BY XmLeadeR url:sampleblog.example -->" & vbNewLine & "<playlist version=""1"">" & vbNewLine & "<trackList>"

        ' Each "[##_1N|name|" marker adds one track. For "[##_1N|a.mp3|", the 7-character marker
        ' is skipped, cnt becomes 1 and the name is "a.mp3".
        Do While InStr(XML, "[##_1N|") <> 0
            cnt = cnt + 1
            XML = Mid(XML, InStr(XML, "[##_1N|") + 7)
            attachmentName = Mid(XML, 1, InStr(XML, "|") - 1)
            ' track_set.Text is a template whose ##_NUM_## and ##_LOC_## are replaced with the
            ' count and the attachment address.
            trackList = trackList & Replace(Replace(track_set.Text, "##_NUM_##", cnt), "##_LOC_##", cmbList.Text & "attachment/" & attachmentName)
        Loop
        trackList = trackList & "</trackList>" & vbNewLine & "</playlist>"

        Dim boundary As String = "----------" & DateTime.Now.Ticks.ToString("x")
        ' The leading newline puts each boundary on its own line after the preceding part.
        Dim beginBoundary As Byte() = Encoding.ASCII.GetBytes(System.Environment.NewLine & "--" & boundary & System.Environment.NewLine)
        hwrequest = DirectCast(WebRequest.Create(cmbList.Text & "admin/skin/uploadFiles.php?TSSESSION=" & cookies("TSSESSION").Value), HttpWebRequest)
        hwrequest.ContentType = "multipart/form-data; boundary=" & boundary
        hwrequest.Method = "POST"
        hwrequest.Accept = "text/*"
        hwrequest.CookieContainer = cookieJar
        hwrequest.AllowAutoRedirect = True
        hwrequest.Timeout = System.Threading.Timeout.Infinite
        hwrequest.UserAgent = "Shockwave Flash"
        hwrequest.KeepAlive = True
        hwrequest.AllowWriteStreamBuffering = False
        Dim formDataTemplate As String = "Content-Disposition: form-data; name=""{0}""{1}{1}{2}"
        Dim ms As MemoryStream = New MemoryStream()

        ' The body has three parts in order: the Filename field, the Filedata file holding
        ' trackList, and the Upload field.
        ms.Write(beginBoundary, 0, beginBoundary.Length)

        Dim formItem As String = String.Format(formDataTemplate, "Filename", System.Environment.NewLine, fName)
        Dim formItemBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(formItem)
        ms.Write(formItemBytes, 0, formItemBytes.Length)

        ms.Write(beginBoundary, 0, beginBoundary.Length)

        Dim headerTemplate As String = "Content-Disposition: form-data; name=""{0}""; filename=""{1}""{2}Content-Type: {3}{2}{2}"
        Dim header As String = String.Format(headerTemplate, "Filedata", fName, System.Environment.NewLine, "application/octet-stream")
        Dim headerbytes As Byte() = System.Text.Encoding.UTF8.GetBytes(header)
        ms.Write(headerbytes, 0, headerbytes.Length)

        Dim postBuffer As Byte() = System.Text.Encoding.UTF8.GetBytes(trackList)
        ms.Write(postBuffer, 0, postBuffer.Length)

        ms.Write(beginBoundary, 0, beginBoundary.Length)
        formItem = String.Format(formDataTemplate, "Upload", System.Environment.NewLine, "Submit Query")
        formItemBytes = System.Text.Encoding.UTF8.GetBytes(formItem)
        ms.Write(formItemBytes, 0, formItemBytes.Length)
        ' The closing boundary ends in "--".
        Dim endBoundary As Byte() = Encoding.ASCII.GetBytes(System.Environment.NewLine & "--" & boundary & "--" & System.Environment.NewLine)
        ms.Write(endBoundary, 0, endBoundary.Length)

        hwrequest.ContentLength = ms.Length


        Dim response As WebResponse = Nothing
        Dim responseText As String = ""
        Try
            Using requestStream As IO.Stream = hwrequest.GetRequestStream()
                Dim pData As Byte() = ms.ToArray()
                requestStream.Write(pData, 0, pData.Length)
                requestStream.Close()

            End Using


            response = hwrequest.GetResponse

            Using responseRaw As IO.Stream = response.GetResponseStream()
                Using responseReader = New IO.StreamReader(responseRaw)
                    responseText = responseReader.ReadToEnd()

                End Using
            End Using
        Catch ex As WebException
            MsgBox("업로드에 오류가 발생하였습니다.", MsgBoxStyle.Information, "ERROR")
            Return
        End Try

        ' Success is judged only by the absence of `"error":true` in the reply. The link joins
        ' LOC, "images/" and the uploaded name.
        If InStr(responseText, """error"":true") = 0 Then
            txtLink.Text = LOC & "images/" & fName
        Else
            MsgBox("업로드에 오류가 발생하였습니다.", MsgBoxStyle.Information, "ERROR")
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Clipboard.Clear()
        ' Clears the clipboard, then copies the link into it.
        Clipboard.SetText(txtLink.Text)
    End Sub

    Private Sub txtLink_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLink.TextChanged

    End Sub

    Private Sub txtPW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPW.KeyDown
        ' Enter in the password box runs the same login as Button1.
        If e.KeyCode = Keys.Enter Then
            Button1_Click()
        End If
    End Sub
End Class
