' The forms share one display and one message loop at a time, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program from its real entry point and checks the main window's layout, the boot view
''' switch, About and Exit.
''' </summary>
Public Class WindowTests

    ''' <summary>
    ''' Starts the program as its entry point does and hands the main window to act once it is shown.
    ''' Returns when the program ends.
    ''' </summary>
    Private Shared Sub RunProgram(ByVal act As Action(Of Form1))
        Dim app As New Global.MTKExtractor.My.MyApplication()
        ' Declared first so that the lambda can name itself in RemoveHandler.
        Dim onIdle As EventHandler = Nothing
        onIdle = Sub(sender, e)
                     Dim main As Form1 = app.OpenForms.OfType(Of Form1)().FirstOrDefault()
                     ' Idle fires before the window is shown. Until it is visible, each call
                     ' returns and waits for the next Idle.
                     If main Is Nothing OrElse Not main.Visible Then Return
                     ' Unhooked before act so that act runs only once, even though it raises
                     ' further Idle events.
                     RemoveHandler Application.Idle, onIdle
                     act(main)
                 End Sub
        AddHandler Application.Idle, onIdle
        ' Blocks until the program's message loop ends, so act must close or exit the main window.
        app.Run(New String() {})
    End Sub

    <Fact>
    Public Sub Start_OpensForm1WithTheFourImageTabsUncut()
        Dim title As String = Nothing, size As Drawing.Size, tabs As Integer, uncut As Boolean
        RunProgram(Sub(f)
                       title = f.Text
                       size = f.Size
                       ' Counts 0 when TabControl1 is hidden, so the asserted 4 also proves it is
                       ' visible.
                       tabs = If(f.TabControl1.Visible, f.TabControl1.TabCount, 0)
                       uncut = f.ClientRectangle.Contains(f.bntExit.Bounds) AndAlso
                           f.ClientRectangle.Contains(f.TabControl1.Bounds) AndAlso
                           f.TabControl1.GetTabRect(3).Right <= f.TabControl1.Width
                       f.Close()
                   End Sub)
        Assert.Equal("MTK Extractor V2.4", title)
        Assert.Equal(New Drawing.Size(654, 376), size)
        Assert.Equal(4, tabs)
        Assert.True(uncut)
    End Sub

    <Fact>
    Public Sub BootShowsUnpackRepackInPlaceOfTheTabsAndImageBringsThemBack()
        Using f As New Form1()
            f.Show()
            f.bntBOOT.PerformClick()
            Assert.False(f.TabControl1.Visible)
            Assert.True(f.TabControl2.Visible)
            ' The boot view must fit inside the client area.
            Assert.True(f.ClientRectangle.Contains(f.TabControl2.Bounds))
            f.bntIMG.PerformClick()
            Assert.True(f.TabControl1.Visible)
            Assert.False(f.TabControl2.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub HelpAboutOpensTheAboutWindow()
        Using f As New Form1()
            f.Show()
            f.AboutToolStripMenuItem1.PerformClick()
            ' Single throws unless exactly one About window is open.
            Dim window As About = Application.OpenForms.OfType(Of About)().Single()
            Assert.True(window.Visible)
            Assert.Equal("About", window.Text)
            window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndEndsTheProgram()
        Dim main As Form1 = Nothing
        RunProgram(Sub(f)
                       main = f
                       f.bntExit.PerformClick()
                   End Sub)
        ' RunProgram returned, so the program ended. IsDisposed shows Exit closed the form.
        Assert.True(main.IsDisposed)
    End Sub
End Class
