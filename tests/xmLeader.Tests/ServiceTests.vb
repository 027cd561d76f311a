Imports System.Reflection
Imports System.Xml.Linq

''' <summary>Signing in, choosing a blog, uploading and copying the link, through Form1 against the stand-in.</summary>
Public Class ServiceTests
    Implements IClassFixture(Of StandIn)

    ''' <summary>
    ''' Two playlist markers, for one.mp3 and two.mp3, the first with an extra width field; the
    ''' upload test expects them back as tracks titled 1 and 2, in this order.
    ''' </summary>
    Private Const Markers As String = "<p>[##_1N|one.mp3|width=""1""|_##]</p><p>[##_1N|two.mp3|_##]</p>"
    Private ReadOnly service As StandIn

    Public Sub New(ByVal service As StandIn)
        Me.service = service
    End Sub

    ''' <summary>Clicks the button and closes any message box that the click opens; returns the box's text, or Nothing.</summary>
    Private Shared Function Click(ByVal button As Button) As String
        Dim text As String = Nothing
        ' A Windows Forms timer ticks only while a message loop runs, here the loop of the modal
        ' box that the click opens, so each tick can close that box and let PerformClick return;
        ' if no box opens, the result stays Nothing.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                        ' The box's text is read from its own private string fields and joined
                        ' with line feeds; with several modal forms open, the last one's text is
                        ' kept.
                        text = String.Join(vbLf, From field In box.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
                                                 Where field.FieldType Is GetType(String) Select field.GetValue(box))
                        box.Close()
                    Next
                End Sub
            timer.Start()
            button.PerformClick()
        End Using
        Return text
    End Function

    ''' <summary>Signs in, by default as the account with two blogs; returns the text of the message box shown, if any.</summary>
    Private Shared Function SignIn(ByVal form As Form1, ByVal password As String, Optional ByVal email As String = "demo@example.com") As String
        form.txtID.Text = email
        form.txtPW.Text = password
        Return Click(form.Button1)
    End Function

    <Fact>
    Public Sub SigningInListsTheAccountsBlogs()
        Using form = WindowTests.Shown(Of Form1)()
            Assert.Null(SignIn(form, "demo1234"))
            Assert.Equal({service.Root & "musicbox/", service.Root & "diary/"}, form.cmbList.Items.Cast(Of String)())
            Assert.Equal(0, form.cmbList.SelectedIndex)
            Assert.True(form.Button2.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SigningInToAnAccountWithoutBlogsListsNone()
        Using form = WindowTests.Shown(Of Form1)()
            ' An account with no blogs still signs in without a message box, but with an empty
            ' list the choose button stays off and the sign-in button stays on.
            Assert.Null(SignIn(form, "empty1234", "empty@example.com"))
            Assert.Empty(form.cmbList.Items)
            Assert.False(form.Button2.Enabled)
            Assert.True(form.Button1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AWrongPasswordShowsItsErrorAndListsNoBlog()
        Using form = WindowTests.Shown(Of Form1)()
            Assert.Contains("이메일 또는 비밀번호가 잘못되었습니다.", SignIn(form, "wrong"))
            Assert.Empty(form.cmbList.Items)
            Assert.False(form.Button2.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingABlogShowsTheUploadPanel()
        Using form = WindowTests.Shown(Of Form1)()
            SignIn(form, "demo1234")
            Click(form.Button2)
            Assert.True(form.pMain.Visible)
            Assert.False(form.pLogin.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub UploadingStoresThePlaylistAndShowsItsLink()
        Using form = WindowTests.Shown(Of Form1)()
            SignIn(form, "demo1234")
            ' Index 1 picks the second blog, diary, whose address the track locations below are
            ' built from.
            form.cmbList.SelectedIndex = 1
            Click(form.Button2)
            form.txtXML.Text = Markers
            Assert.Null(Click(form.Button3))

            ' Storage is shared by the class, but only this test uploads successfully, so exactly
            ' one file is expected anywhere under it.
            Dim stored = Assert.Single(Directory.GetFiles(service.Storage, "*", SearchOption.AllDirectories))
            Dim blog = service.Root & "diary/"
            Dim tracks = XDocument.Load(stored).Descendants("track").ToList()
            Assert.Equal({"1", "2"}, tracks.Select(Function(t) t.Element("title").Value))
            Assert.Equal({blog & "attachment/one.mp3", blog & "attachment/two.mp3"}, tracks.Select(Function(t) t.Element("location").Value))
            ' The stand-in stores each file under the path that it has in the skin folder's address.
            Assert.Equal("http://cfs.tistory.com/" & stored.Substring(service.Storage.Length + 1).Replace("\", "/"), form.txtLink.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UploadingWithAnEndedSessionShowsTheUploadError()
        Using form = WindowTests.Shown(Of Form1)()
            SignIn(form, "demo1234")
            Click(form.Button2)
            service.Restart()
            form.txtXML.Text = Markers
            Assert.Contains("업로드에 오류가 발생하였습니다.", Click(form.Button3))
            Assert.Equal("", form.txtLink.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UploadingWhileTheServiceIsDownShowsTheUploadError()
        Using form = WindowTests.Shown(Of Form1)()
            SignIn(form, "demo1234")
            Click(form.Button2)
            service.Stop()
            Try
                form.txtXML.Text = Markers
                Assert.Contains("업로드에 오류가 발생하였습니다.", Click(form.Button3))
                Assert.Equal("", form.txtLink.Text)
            Finally
                service.Start()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CopyPutsTheLinkOnTheClipboard()
        Using form = WindowTests.Shown(Of Form1)()
            ' The panel is made visible directly, without signing in, so only the copy button's
            ' own work is tested.
            form.pMain.Visible = True
            form.txtLink.Text = "http://cfs.tistory.com/custom/blog/1/2/skin/images/a.xml"
            form.Button4.PerformClick()
            Assert.Equal(form.txtLink.Text, Clipboard.GetText())
        End Using
    End Sub
End Class
