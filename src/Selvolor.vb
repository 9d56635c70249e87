''' <summary>
''' Drives the Mybrowser web control from a form. The Go button navigates to the address typed in
''' txt1, and the back, fore, re, st and home buttons each call the matching browser navigation
''' method. Load-progress events from the control are scaled onto ProgressBar1.
''' </summary>
Public Class Selvolor

    Private Sub Go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Go.Click
        Mybrowser.Navigate(txt1.Text)
    End Sub

    Private Sub back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles back.Click
        Mybrowser.GoBack()
    End Sub

    Private Sub Selvolor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub search_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub fore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fore.Click
        Mybrowser.GoForward()
    End Sub

    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub re_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles re.Click
        Mybrowser.Refresh()
    End Sub

    Private Sub st_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles st.Click
        Mybrowser.Stop()
    End Sub

    Private Sub home_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles home.Click
        Mybrowser.GoHome()
    End Sub

    Private Sub Mybrowser_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs) Handles Mybrowser.ProgressChanged
        ' A zero MaximumProgress would divide by zero, and progress outside 0..MaximumProgress
        ' would give a value the bar rejects, so such events are skipped.
        If e.MaximumProgress > 0 AndAlso e.CurrentProgress >= 0 AndAlso e.CurrentProgress <= e.MaximumProgress Then
            ' Multiplying before the integer division keeps precision: with a bar Maximum of 100,
            ' progress 50 of 200 gives 5000 \ 200 = 25.
            ProgressBar1.Value = CInt(e.CurrentProgress * ProgressBar1.Maximum \ e.MaximumProgress)
        End If
    End Sub

End Class
