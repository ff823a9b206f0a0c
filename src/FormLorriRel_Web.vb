''' <summary>
''' On load, shows the Korean news page when IsLang returns "K", otherwise the English one.
''' </summary>
Public Class FormLorriRel_Web

    Private Sub FormLorriRel_Web_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsLang() = "K" Then
            WebBrowser.Navigate("http://www.vendor-news.example/allerio_news_kor.html")
        Else
            WebBrowser.Navigate("http://www.vendor-news.example/allerio_news_eng.html")
        End If
    End Sub

End Class
