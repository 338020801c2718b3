Public Class frmAbout

    '======================================================
    '機能    : フォームロード時の処理
    '引数    : sender                - (基底クラスより継承)
    '          e                     - (基底クラスより継承)
    '戻り値  : なし
    '機能説明: 製品名とバージョンをアセンブリから表示する
    '備考    : なし
    '======================================================
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = "バージョン " & My.Application.Info.Version.ToString()
    End Sub
End Class
