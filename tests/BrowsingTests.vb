<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs with MONO_BROWSER_ENGINE=webkit, so that Mono's WebBrowser control loads the stand-in engine of stubs/mono-webkit.
Public Class BrowsingTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own form, folder and load
    ''' list.
    ''' </summary>
    Private ReadOnly form As New Selvolor
    ''' <summary>
    ''' A randomly named folder under the temp path is created here and removed with all its files
    ''' in Dispose.
    ''' </summary>
    Private ReadOnly folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' Absolute URIs from each DocumentCompleted, in order. Click compares the count before and
    ''' after a click.
    ''' </summary>
    Private ReadOnly loaded As New List(Of String)

    Public Sub New()
        AddHandler form.Mybrowser.DocumentCompleted, Sub(sender, e) loaded.Add(e.Url.AbsoluteUri)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        IO.Directory.Delete(folder, True)
    End Sub

    Private Function Document(name As String, text As String) As String
        Dim file = IO.Path.Combine(folder, name)
        IO.File.WriteAllText(file, text)
        ' AbsoluteUri gives the file URI in the same form that DocumentCompleted records, so tests
        ' can compare the strings directly.
        Return New Uri(file).AbsoluteUri
    End Function

    Private Sub WaitUntil(done As Func(Of Boolean))
        Dim limit = Date.Now.AddSeconds(10)
        ' DoEvents pumps the message loop so the browser's events run on this thread while the
        ' test waits.
        Do Until done() OrElse Date.Now > limit
            Application.DoEvents()
        Loop
        ' After ten seconds this fails the test rather than leaving it hanging.
        Assert.True(done())
    End Sub

    ' Clicks the button and returns the address of the document that its click loaded.
    Private Function Click(button As Button) As String
        ' Taking the count first means an earlier load can't satisfy the wait.
        Dim count = loaded.Count
        button.PerformClick()
        WaitUntil(Function() loaded.Count > count)
        Return loaded.Last()
    End Function

    Private Function Open(address As String) As String
        form.txt1.Text = address
        Return Click(form.Go)
    End Function

    <Fact>
    Public Sub GoLoadsTheTypedAddress()
        Dim a = Document("a.txt", "alpha")
        Assert.Equal(a, Open(a))
    End Sub

    <Fact>
    Public Sub BackLoadsThePreviousDocument()
        Dim a = Document("a.txt", "alpha")
        Open(a)
        Open(Document("b.txt", "beta"))
        Assert.Equal(a, Click(form.back))
    End Sub

    <Fact>
    Public Sub ForwardsLoadsTheNextDocument()
        Open(Document("a.txt", "alpha"))
        Dim b = Document("b.txt", "beta")
        Open(b)
        Click(form.back)
        Assert.Equal(b, Click(form.fore))
    End Sub

    <Fact>
    Public Sub RefreshLoadsTheCurrentDocumentAgain()
        Dim a = Document("a.txt", "alpha")
        Open(a)
        Assert.Equal(a, Click(form.re))
    End Sub

    <Fact>
    Public Sub HomeLoadsTheHomePage()
        Open(Document("a.txt", "alpha"))
        Assert.Equal("about:blank", Click(form.home))
    End Sub

    <Fact>
    Public Sub StopEndsTheLoadPartWay()
        ' A million characters should make the load produce several progress reports, so Stop can
        ' land part way through.
        form.txt1.Text = Document("large.txt", New String("x"c, 1000000))
        form.Go.PerformClick()
        WaitUntil(Function() form.ProgressBar1.Value > 0)
        Click(form.st)
        ' The value is read right after Stop, then the loop pumps events for one more second. The
        ' asserts require it to be strictly between 0 and 100 and unchanged, so the load neither
        ' finished nor kept going.
        Dim value = form.ProgressBar1.Value
        Dim limit = Date.Now.AddSeconds(1)
        Do While Date.Now < limit
            Application.DoEvents()
        Loop
        Assert.InRange(value, 1, 99)
        Assert.Equal(value, form.ProgressBar1.Value)
    End Sub

    <Fact>
    Public Sub ProgressBarShowsTheLoadedShare()
        Dim shown As New List(Of Integer)
        AddHandler form.Mybrowser.ProgressChanged,
            Sub(sender, e)
                ' Integer share of the total: 10000 of 40000 gives 10000 * 100 \ 40000 = 25.
                Assert.Equal(CInt(e.CurrentProgress * 100 \ e.MaximumProgress), form.ProgressBar1.Value)
                shown.Add(form.ProgressBar1.Value)
            End Sub
        Open(Document("known.txt", New String("x"c, 40000)))
        Assert.True(shown.Count > 1)
        ' The last report must fill the bar.
        Assert.Equal(100, shown.Last())
    End Sub

    <Fact>
    Public Sub ProgressBarIgnoresReportsWithNoTotalOrOutOfRange()
        form.ProgressBar1.Value = 30
        ' OnProgressChanged is protected, so reflection calls it to raise ProgressChanged with
        ' chosen values.
        Dim report = GetType(WebBrowser).GetMethod("OnProgressChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The cases are a negative total, a zero total, a current above the total and a negative
        ' current. Each must leave the bar at 30.
        For Each args In {New WebBrowserProgressChangedEventArgs(5, -1), New WebBrowserProgressChangedEventArgs(0, 0),
                          New WebBrowserProgressChangedEventArgs(150, 100), New WebBrowserProgressChangedEventArgs(-1, 100)}
            report.Invoke(form.Mybrowser, {args})
            Assert.Equal(30, form.ProgressBar1.Value)
        Next
    End Sub

End Class
