''' <summary>
''' Prints a form as it appears on screen, controls included, by copying the screen area under it
''' into a bitmap and drawing that bitmap on one page. A print controller passed by the caller
''' replaces the default printer output.
''' </summary>
Module basPrintForm

    '======================================================
    '機能    : フォームのイメージを印刷する
    '引数    : frm                   - 印刷するフォーム
    '          controller            - 印刷コントローラ (省略時は既定のプリンタに印刷)
    '戻り値  : なし
    '機能説明: 画面に表示されているフォームのイメージ(コントロールを含む)をコピーして印刷する
    '備考    : DrawToBitmap は Mono では背景しか描かないため、画面からコピーする
    '======================================================
    Public Sub PrintForm(ByVal frm As Form, Optional ByVal controller As Printing.PrintController = Nothing)
        Using bmp As New Bitmap(frm.Width, frm.Height), doc As New Printing.PrintDocument
            Using g As Graphics = Graphics.FromImage(bmp)
                ' The form must be visible and uncovered, because anything lying over its screen
                ' area is copied too.
                g.CopyFromScreen(frm.Location, Point.Empty, frm.Size)
            End Using
            If controller IsNot Nothing Then
                doc.PrintController = controller
            End If
            ' HasMorePages is never set, so exactly one page is printed, with the image's top-left
            ' corner at the margin.
            AddHandler doc.PrintPage, Sub(sender As Object, e As Printing.PrintPageEventArgs) e.Graphics.DrawImage(bmp, e.MarginBounds.Location)
            doc.Print()
        End Using
    End Sub

End Module
