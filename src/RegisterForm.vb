''' <summary>
''' There is no logic here. OK and Cancel close the dialog through their DialogResult.
''' </summary>
Public Class RegisterForm

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

End Class
