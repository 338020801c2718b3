''' <summary>
''' Dialog that collects a copy definition name, validates it, and closes so the caller can read the
''' accepted name through GetValue. Save rejects an empty name, the application's product name
''' compared case-insensitively, and names containing characters not allowed in file names, and it
''' shows the reason in the status bar while leaving the dialog open. If a matching .ini file exists
''' in the folder above the local user app data path, the user is asked to confirm. On confirmation
''' the file is deleted and the name is removed from the list on frmbakCopy. Cancel clears the text
''' so GetValue returns an empty string.
''' </summary>
Public Class frmCopyDef

    Public Sub New(ByVal Value As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Pre-fills the box with the name passed in, so an existing definition can be saved again
        ' under the same name.
        txtCopyDef.Text = Value
    End Sub

    '======================================================
    '機能    : フォームロード時の処理
    '引数    : sender                - (基底クラスより継承)
    '          e                     - (基底クラスより継承)
    '戻り値  : なし
    '機能説明: 
    '備考    : なし
    '======================================================
    Private Sub frmCopyDef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrStatus.Text = String.Empty
    End Sub

    '======================================================
    '機能    : 登録ボタンクリック時の処理
    '引数    : sender                - (基底クラスより継承)
    '          e                     - (基底クラスより継承)
    '戻り値  : なし
    '機能説明: 
    '備考    : なし
    '======================================================
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        'テキストが入力されていない場合
        If txtCopyDef.Text = String.Empty Then
            sbrStatus.Text = "保存するコピー定義の名称を入力でしてください。"
            Exit Sub
        Else
            'コピー定義ファイル名がアプリケーションex.bakCopyとなる場合
            If StrConv(txtCopyDef.Text, VbStrConv.Uppercase) = _
            StrConv(Application.ProductName, VbStrConv.Uppercase) Then
                ' Because both sides are uppercased, a name that differs from the product name
                ' only in case is rejected too.
                sbrStatus.Text = "コピー定義の名称に使用できない文字列です。"
                Exit Sub
            End If

            'ファイルパスに使用できない文字が指定されているか調べる
            Dim fileName As String = txtCopyDef.Text
            Dim errChars As Char() = System.IO.Path.GetInvalidFileNameChars()
            ' IndexOfAny returns -1 when no invalid character is present, so any index of 0 or
            ' more means at least one was found.
            If fileName.IndexOfAny(errChars) >= 0 Then
                sbrStatus.Text = "コピー定義(ファイル名)の名称に使用できない文字が含まれています。"
                Exit Sub
            End If
        End If

        Dim frm As frmbakCopy = frmbakCopy
        'ファイルが存在している場合
        If System.IO.File.Exists(Application.LocalUserAppDataPath & _
        "\..\" & txtCopyDef.Text & ".ini") = True Then
            '上書きしてもよいか問い合わせる
            If MessageBox.Show("すでに保存されている名称です。上書きしますか?", "確認", _
            MessageBoxButtons.OKCancel, MessageBoxIcon.Information, _
            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then
                'キャンセルの場合
                txtCopyDef.Focus()
                ' Choosing Cancel keeps the dialog open and leaves the existing file untouched.
                Exit Sub
            End If

            '存在していたファイルを削除
            My.Computer.FileSystem.DeleteFile(Application.LocalUserAppDataPath & _
            "\..\" & txtCopyDef.Text & ".ini", FileIO.UIOption.OnlyErrorDialogs, _
            FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)

            'リストから存在する名称を一旦削除
            frm.lstFolderFrom.Items.Remove(txtCopyDef.Text)
        End If
        ' This only drops the local reference and does not affect the form itself.
        frm = Nothing

        'フォームをクローズする
        Me.Close()
    End Sub

    '======================================================
    '機能    : 取消ボタンクリック時の処理
    '引数    : sender                - (基底クラスより継承)
    '          e                     - (基底クラスより継承)
    '戻り値  : なし
    '機能説明: 
    '備考    : なし
    '======================================================
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Clearing the text lets the caller tell a cancel apart from a save, because GetValue then
        ' returns an empty string.
        txtCopyDef.Clear()
        Me.Close()
    End Sub

    '======================================================
    '機能    : この定義名称を返す
    '引数    : なし
    '戻り値  : コピー定義の名称
    '機能説明: 
    '備考    : なし
    '======================================================
    Public Function GetValue() As String
        Return txtCopyDef.Text
    End Function
End Class
