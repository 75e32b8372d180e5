Public Class ExpiredForm

    Public Sub New()
        MyBase.New()

        '         この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '         InitializeComponent() 呼び出しの後で初期化ロジックを追加します。

    End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        OpenTarget("http://www.vendor.example/ja/purchase.html")
    End Sub

End Class
