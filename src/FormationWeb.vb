Public Class FormationWeb

    Friend URL_FORM As String

    Public Sub New(ByVal ur As String)
        MyBase.New()
        InitializeComponent()
        URL_FORM = ur

    End Sub

    Private Sub FormationWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call resizeElements()
        WebBrowserRun.Navigate(New Uri(URL_FORM))
    End Sub

    Private Sub FormationWeb_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call resizeElements()
    End Sub

    Private Sub resizeElements()
        LabelWait.Left = CInt((Me.Width - LabelWait.Width) / 2)
        LabelWait.Top = CInt((Me.Height - LabelWait.Height) / 2)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Document or Body is Nothing until a page loads, so the Catch navigates again
            ' when no load is in progress, retrying every two seconds.
            Dim txtReply As String = WebBrowserRun.Document.Body.InnerHtml
            ' A "404" in the page title hides the browser.
            If WebBrowserRun.DocumentTitle.IndexOf("404") <> -1 Then
                LabelWait.Visible = True
                WebBrowserRun.Visible = False
            Else
                LabelWait.Visible = False
                WebBrowserRun.Visible = True
            End If
        Catch ex As Exception
            Try
                ' Errors here are ignored, and the next tick retries.
                If Not WebBrowserRun.IsBusy Then
                    WebBrowserRun.Navigate(New Uri(URL_FORM))
                End If
            Catch ex1 As Exception

            End Try

        End Try
    End Sub
End Class
