''' <summary>
''' Version dialog form: when it loads, it puts the running application's assembly version after the
''' word for version in Label2.
''' </summary>
Public Class frmVer
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmVer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = "バージョン " & My.Application.Info.Version.ToString()
    End Sub

End Class
