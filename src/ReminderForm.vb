''' <summary>
''' Reminder dialog whose buy button opens the purchase page through OpenTarget.
''' </summary>
Public Class ReminderForm


    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        OpenTarget("http://www.vendor.example/ja/purchase.html")
    End Sub

End Class
