''' <summary>
''' Checks that the application's startup builds the main window properly. The nested subclass
''' exposes the protected OnCreateMainForm, so the test gets MainForm without running the
''' application. It then shows the window and checks its title, colour, icon and Go image.
''' </summary>
Public Class StartTests

    Private Class Started
        Inherits WindowsApplication1.My.MyApplication

        Function MainFormCreated() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub StartOpensTheWindowWithItsIconAndGoImage()
        Dim form = DirectCast(New Started().MainFormCreated(), Selvolor)
        form.Show()
        Application.DoEvents()
        Assert.True(form.Visible)
        Assert.Equal("Selvolor Diamond", form.Text)
        Assert.Equal(Color.Turquoise, form.BackColor)
        ' The blank placeholders: a clear icon, not Mono's default one, and a 1x1 image.
        Assert.Equal(0, form.Icon.ToBitmap().GetPixel(8, 8).A)
        Assert.Equal(New Size(1, 1), form.Go.Image.Size)
        form.Close()
    End Sub

End Class
