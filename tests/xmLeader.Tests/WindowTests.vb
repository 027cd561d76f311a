<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class WindowTests
    ''' <summary>Form1 with its mouse events and the close area's click raised as a user's would be.</summary>
    Private Class UserForm
        Inherits Form1

        Public Sub Press(ByVal x As Integer, ByVal y As Integer)
            ' Calls the protected handlers directly, so the form sees the events without a real
            ' mouse or focus.
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub

        Public Sub MoveTo(ByVal x As Integer, ByVal y As Integer)
            OnMouseMove(New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        End Sub

        Public Sub Release(ByVal x As Integer, ByVal y As Integer)
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub

        Public Sub ClickCloseArea()
            ' InvokeOnClick raises PictureBox1's Click event as a user's click on it would.
            InvokeOnClick(PictureBox1, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A new form of the type, shown as the program shows its main form.</summary>
    Friend Shared Function Shown(Of T As {Form, New})() As T
        Dim form As New T()
        form.Show()
        ' DoEvents lets the messages queued by showing the form run before the test looks at it.
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub OpensOnTheSignInPanel()
        Using form = Shown(Of UserForm)()
            Assert.NotNull(form.BackgroundImage)
            Assert.NotNull(form.Icon)
            Assert.True(form.pLogin.Visible)
            Assert.False(form.pMain.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub DraggingMovesTheWindowUntilTheButtonIsReleased()
        Using form = Shown(Of UserForm)()
            form.Location = New Point(100, 100)
            form.Press(10, 10)
            form.MoveTo(30, 25)
            form.Release(30, 25)
            ' The window moves by the pointer's travel since the press: (30,25) minus (10,10) is
            ' (20,15), so (100,100) becomes (120,115).
            Assert.Equal(New Point(120, 115), form.Location)
            form.MoveTo(60, 60)
            ' After release, moving the pointer must leave the window where it is.
            Assert.Equal(New Point(120, 115), form.Location)
        End Using
    End Sub

    <Fact>
    Public Sub TheCloseAreaClosesTheWindow()
        ' Not in a Using block: clicking the close area is expected to dispose the form itself.
        Dim form = Shown(Of UserForm)()
        form.ClickCloseArea()
        Assert.True(form.IsDisposed)
    End Sub
End Class
