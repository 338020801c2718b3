' Keeps a one-way mirror of several source folders under one destination folder, using named copy
' definitions stored as ini files beside a settings ini that holds the window bounds and the
' last-used definition. Load restores the window and lists the definitions. When a definition name
' is given on the command line, Load runs the copy and closes the form with no user input. The
' copy click checks the inputs, disables the controls and passes each source row to CopyDirectory.
' CopyDirectory copies new or newer files, removes destination entries missing from the source
' through DeleteNotExistFiles, and recurses into subfolders for checked rows. The eight form-level
' counters are zeroed at the start of each run, raised during it and shown at the end.
Option Explicit On 

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Diagnostics
Imports System.ComponentModel


Public Class frmbakCopy

    'インストールフォルダ\iniのパス・ファイル変数
    Dim strIniPath As String = Application.LocalUserAppDataPath + "\..\"

    ''' <summary>
    ''' Last path added by cmdAppend_Click, so a repeated click with the same text is refused before
    ''' the duplicate scan. Nothing else in the form resets it.
    ''' </summary>
    Dim strFolderFromPrev As String = String.Empty
    ''' <summary>
    ''' Holds the last non-empty line received by p_ErrorDataReceived; cmdCopy_Click empties it
    ''' before each run.
    ''' </summary>
    Dim strXcopyError As String

    'コピー状況
    Dim lngFolderCreated As Long = 0        'フォルダ・作成数
    Dim lngFolderDeleted As Long = 0        'フォルダ・削除数
    Dim lngFileNewCopied As Long = 0        'ファイル・追加コピー数
    Dim lngFileOverwritten As Long = 0      'ファイル・上書コピー数
    Dim lngFileCopySkipped As Long = 0      'ファイル・コピー不要数
    Dim lngFileCopyNA As Long = 0           'ファイル・コピー対象外数
    Dim lngFileDeleted As Long = 0          'ファイル・削除数
    Dim lngCopyRetryCount As Long = 0       'ファイル・コピー失敗→再試行回数

    'キー操作
    Private Sub frmbakCopy_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' F1 and F5 call the same handlers as the status bar click and the copy button, so the
        ' keyboard path behaves exactly like the mouse. P without Ctrl does nothing.
        Select Case e.KeyCode
            Case Keys.Escape
                txtFolderFrom.Clear()
                txtFolderFrom.Focus()
            Case Keys.F1
                sbrStatus_Click(sender, e)
            Case Keys.F5
                cmdCopy_Click(sender, e)
            Case Keys.P
                If e.Control = True Then
                    'ソース：印刷するフォームのイメージをクリップボードに簡単にコピー［VB.Net］
                    Call basPrintForm.PrintForm(Me)
                End If
        End Select
    End Sub

    'フォームロード
    Private Sub frmbakCopy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intFor As Integer
        ' These Integer variables stay 0 unless every saved value is numeric, so a partial or
        ' missing set leaves the designer's size and position.
        Dim lngTop As Integer = 0
        Dim lngLeft As Integer = 0
        Dim lngWidth As Integer = 0
        Dim lngHeight As Integer = 0

        'コントロール初期化
        lstFolderFrom.Items.Clear()
        sbrStatus.Text = String.Empty
        sbrAction.Text = String.Empty
        sbrList.Text = String.Empty
        lblLastCopyDate.Text = String.Empty

        'ウィンドウ幅・位置読込み・設定
        'ソース：VBでスクリーンのサイズを取得する
        Dim r As Rectangle = Screen.PrimaryScreen.WorkingArea

        Dim strTop As String = PrivateProfileString.GetIni(Me.ProductName, "Top", String.Empty, strIniPath & Me.ProductName & ".ini")
        Dim strLeft As String = PrivateProfileString.GetIni(Me.ProductName, "Left", String.Empty, strIniPath & Me.ProductName & ".ini")
        Dim strWidth As String = PrivateProfileString.GetIni(Me.ProductName, "Width", String.Empty, strIniPath & Me.ProductName & ".ini")
        Dim strHeight As String = PrivateProfileString.GetIni(Me.ProductName, "Height", String.Empty, strIniPath & Me.ProductName & ".ini")
        ' All four strings must parse before any is used. CInt rounds, so a saved "120.6" becomes
        ' 121.
        If IsNumeric(strTop) And IsNumeric(strLeft) And IsNumeric(strWidth) And IsNumeric(strHeight) Then
            lngTop = CInt(strTop)
            lngLeft = CInt(strLeft)
            lngWidth = CInt(strWidth)
            lngHeight = CInt(strHeight)
        End If
        ' A value of 0 or less in any of the four skips the restore, so bounds saved at Top 0 or
        ' Left 0, or at negative coordinates, reopen at the default place.
        If lngTop > 0 And lngLeft > 0 And lngWidth > 0 And lngHeight > 0 Then
            '取得したウィンドウ位置が画面外を表示している場合に、ディスプレイ内表示に移す
            'ソース：VB.NETの実例…ウィンドウが表示されなくなる問題を解決する
            Me.Top = lngTop
            Me.Left = lngLeft
            Me.Width = lngWidth
            Me.Height = lngHeight
            ' Pulls the restored window inside the primary screen's working area, checking the top
            ' edge before the bottom. Example: an area 1040 high at top 0 with saved Top 900 and
            ' Height 400 gives 900 + 400 > 1040, so Top becomes 1040 - 400 = 640.
            If Me.Top < r.Top Then
                Me.Top = r.Top
            ElseIf r.Top + r.Height < Me.Top + Me.Height Then
                Me.Top = r.Top + r.Height - Me.Height
            End If
            ' Same clamp horizontally: the left edge is checked first, then the right edge against
            ' r.Left + r.Width.
            If Me.Left < r.Left Then
                Me.Left = r.Left
            ElseIf r.Left + r.Width < Me.Left + Me.Width Then
                Me.Left = r.Left + r.Width - Me.Width
            End If
        End If

        'コマンドラインの引数を調べる
        'ソース：VBでコマンドライン引数を取得する
        Dim cmds() As String = System.Environment.GetCommandLineArgs()
        Dim strArg As String = String.Empty
        ' Element 0 is the executable path, so the definition name can only come from cmds(1), and
        ' further arguments are ignored. AndAlso keeps cmds(1) from being read when only one
        ' element exists.
        If UBound(cmds) > 0 AndAlso cmds(1) <> String.Empty Then
            strArg = cmds(1)
        End If
        Dim strCopyDef As String
        ' A command-line name takes priority over the CopyDef key saved at close, even when no
        ' such definition exists.
        If strArg <> String.Empty Then
            'コマンドライン引数があればそれを優先する
            strCopyDef = strArg
        Else
            '最後に使用したコピー定義がある場合読み込み
            strCopyDef = PrivateProfileString.GetIni(Application.ProductName, "CopyDef", String.Empty, strIniPath & Application.ProductName & ".ini")
        End If

        'コピー定義読込み
        Dim strCopyDefArr() As String = Directory.GetFiles(strIniPath, "*.ini")
        Dim blnExistCopyDef As Boolean = False
        For intFor = 0 To UBound(strCopyDefArr)
            Dim copyDefName As String = Path.GetFileNameWithoutExtension(strCopyDefArr(intFor))
            If copyDefName <> Application.ProductName Then
                'コマンドボックスにセット
                cbxCopyDef.Items.Add(copyDefName)
                If copyDefName = strCopyDef Then
                    blnExistCopyDef = True
                End If
            End If
        Next

        'コピー定義以降
        If blnExistCopyDef = True Then
            'コピー定義在り
            'コピー定義をコマンドボックスにセット
            cbxCopyDef.Text = strCopyDef
            If strArg <> String.Empty Then
                'コマンドライン・引数の場合、再生する
                Me.Show()
                Me.Refresh()
                cmdCopy_Click(sender, e)
                'アプリケーション終了
                cmdExit_Click(sender, e)
                Me.Close()
            End If
        Else
            'コピー定義なし
            If strArg <> String.Empty Then
                '引数のコピー定義名が不正
                sbrStatus.Text = "コピー定義(" & strArg & ")が見つかりませんでした。コピー定義は大文字・小文字を区別します"
            Else
                sbrStatus.Text = "[F1] バージョン情報"
            End If
        End If

        '件数表示
        sbrList.Text = lstFolderFrom.Items.Count & "行"

    End Sub

    'フォームクローズ
    Private Sub frmbakCopy_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing writes the current screen state into the selected definition, so changes to
        ' rows, destination or the date checkbox are kept without pressing save. With no
        ' definition selected, only the window bounds are stored.
        If cbxCopyDef.Text <> String.Empty Then
            PrivateProfileString.PutIni(Application.ProductName, "CopyDef", cbxCopyDef.Text, strIniPath & Application.ProductName & ".ini")
            'コピー定義を保存
            Call saveCopyDef(cbxCopyDef.Text)
        End If
        'ウィンドウ幅を保存
        If Me.WindowState = FormWindowState.Normal Then
            PrivateProfileString.PutIni(Me.ProductName, "Top", CStr(Me.Top), strIniPath & Me.ProductName & ".ini")
            PrivateProfileString.PutIni(Me.ProductName, "Left", CStr(Me.Left), strIniPath & Me.ProductName & ".ini")
            PrivateProfileString.PutIni(Me.ProductName, "Width", CStr(Me.Width), strIniPath & Me.ProductName & ".ini")
            PrivateProfileString.PutIni(Me.ProductName, "Height", CStr(Me.Height), strIniPath & Me.ProductName & ".ini")
        End If
    End Sub

    '----------------------
    'コピー設定
    '----------------------

    'コピー定義選択
    Private Sub cbxCopyDef_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxCopyDef.SelectedIndexChanged
        ' An empty selection clears the folder fields and date label but leaves the checkbox and
        ' status text as they are.
        If cbxCopyDef.Text = String.Empty Then
            txtFolderFrom.Clear()
            lstFolderFrom.Items.Clear()
            txtFolderTo.Clear()
            lblLastCopyDate.Text = String.Empty
            Exit Sub
        End If

        Dim int As Integer
        Dim strFolderFrom As String = String.Empty
        Dim strFolderTo As String = String.Empty
        Dim strDate As String
        Dim strChkBox As String
        Dim blnNotConverted As Boolean = False

        '画面クリア
        lstFolderFrom.Items.Clear()

        'コピー定義読込み ファイル単位：ver2or3　条件：VER3CONVERTEDキーが1でない場合
        If PrivateProfileString.GetIni(Application.ProductName, "VER3CONVERTED", String.Empty, strIniPath & cbxCopyDef.Text & ".ini") <> "1" Then
            blnNotConverted = True
        End If

        'コピー元
        For int = 0 To 99
            strFolderFrom = PrivateProfileString.GetIni(Application.ProductName, "FolderFrom_" & int, String.Empty, strIniPath & cbxCopyDef.Text & ".ini")
            If strFolderFrom = String.Empty Then
                'キーなし
                Exit For
            Else
                'チェックボックスの初期値は、チェックされているか
                strChkBox = PrivateProfileString.GetIni(Application.ProductName, "FolderFromChecked_" & int, String.Empty, strIniPath & cbxCopyDef.Text & ".ini")
                If strChkBox = "1" Then
                    If blnNotConverted Then
                        lstFolderFrom.Items.Add(strFolderFrom, False)
                    Else
                        lstFolderFrom.Items.Add(strFolderFrom, True)
                    End If
                Else
                    If blnNotConverted Then
                        lstFolderFrom.Items.Add(strFolderFrom, True)
                    Else
                        lstFolderFrom.Items.Add(strFolderFrom, False)
                    End If
                End If
            End If
        Next

        'ファイル単位：ver2or3　読込み後に書き込む
        PrivateProfileString.PutIni(Application.ProductName, "VER3CONVERTED", "1", strIniPath & cbxCopyDef.Text & ".ini")

        'コピー先
        txtFolderTo.Text = PrivateProfileString.GetIni(Application.ProductName, "FolderTo", String.Empty, strIniPath & cbxCopyDef.Text & ".ini")

        '前回処理日
        lblLastCopyDate.Text = PrivateProfileString.GetIni(Application.ProductName, "Date", String.Empty, strIniPath & cbxCopyDef.Text & ".ini")

        'チェックボックス
        strDate = PrivateProfileString.GetIni(Application.ProductName, "CopyDate", String.Empty, strIniPath & cbxCopyDef.Text & ".ini")
        ' Only the exact string "1" switches the date filter on.
        If strDate = "1" Then
            chkCopyDate.Checked = True
        Else
            chkCopyDate.Checked = False
        End If

    End Sub

    'チェックボックス・マウスオーバーでツップチップ表示
    'ソース：VB.NETにてチェック付きリストボックスTipOver時のツールチップを表示する
    Private Sub lstFolderFrom_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFolderFrom.MouseMove
        ' IndexFromPoint returns -1 below the last row. The tooltip is set only when the hovered
        ' text differs from the current one, not on every mouse move over the same row.
        Dim index As Integer = Me.lstFolderFrom.IndexFromPoint(e.Location)
        If index <> -1 AndAlso index < Me.lstFolderFrom.Items.Count Then
            If Me.ToolTip1.GetToolTip(Me.lstFolderFrom) <> Me.lstFolderFrom.Items(index).ToString Then
                Me.ToolTip1.SetToolTip(Me.lstFolderFrom, Me.lstFolderFrom.Items(index).ToString)
            End If
        End If
    End Sub

    '選択
    Private Sub lstFolderFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFolderFrom.SelectedIndexChanged
        sbrStatus.Text = lstFolderFrom.SelectedIndices.Count & "行選択されています。[Del] 削除"
    End Sub

    '保存
    Private Sub cmdSaveDef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveDef.Click
        ' The dialog receives the current name, and GetValue is read after it closes; an empty
        ' value means nothing is saved.
        Dim obj As New frmCopyDef(cbxCopyDef.Text)
        Dim strValue As String
        obj.Owner = Me
        obj.ShowDialog(Me)
        strValue = obj.GetValue()
        obj.Dispose()

        If strValue <> String.Empty Then
            ' Overwriting an existing name needs OK. The old combo entry is removed so the Add
            ' below does not list the name twice. The file is updated key by key, so its Date key
            ' keeps its old value because saveCopyDef does not write it.
            If File.Exists(strIniPath & strValue & ".ini") Then
                If MessageBox.Show("すでに保存されている名称です。上書きしますか?", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                cbxCopyDef.Items.Remove(strValue)
            End If

            '初期設定 ※3.0.0以降でコンバート済みフラグ　ver2.xはVER3CONVERTEDキーが存在しない
            PrivateProfileString.PutIni(Application.ProductName, "VER3CONVERTED", "1", strIniPath & strValue & ".ini")

            'コピー定義を保存
            Call saveCopyDef(strValue)

            cbxCopyDef.Items.Add(strValue)
            cbxCopyDef.Text = strValue
        End If
    End Sub

    'コピー定義削除
    Private Sub cmdDeleteDef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteDef.Click
        If cbxCopyDef.Text = String.Empty Then
            sbrStatus.Text = "削除するコピー定義を選択してください。"
            Exit Sub
        End If
        ' The file is deleted permanently rather than moved to the recycle bin, with only error
        ' dialogs shown. If the file is already gone, the name stays in the combo.
        If File.Exists(strIniPath & cbxCopyDef.Text & ".ini") Then
            If MessageBox.Show("削除すると元に戻すことはできません。削除しますか?", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                cbxCopyDef.Focus()
                Exit Sub
            End If
            My.Computer.FileSystem.DeleteFile(strIniPath & cbxCopyDef.Text & ".ini", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            cbxCopyDef.Items.Remove(cbxCopyDef.Text)
            cbxCopyDef.Text = String.Empty

        End If
    End Sub

    '探索
    Private Sub cmdFindFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindFrom.Click
        'ソース：[.NET]フォルダ選択ダイアログを利用する
        Dim fbd As New FolderBrowserDialog()
        ' The chosen path only fills the text box; it becomes a source row when cmdAppend_Click
        ' runs. Cancelling leaves the text unchanged.
        fbd.Description = "追加するコピー元フォルダを指定してください。"
        'デフォルトディレクトリ設定（マリコン・ドキュメント）
        fbd.RootFolder = System.Environment.SpecialFolder.Desktop
        fbd.SelectedPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        '[新しいフォルダを作成]ボタンを表示しません。
        fbd.ShowNewFolderButton = False

        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtFolderFrom.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub cmdFindTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindTo.Click
        'ソース：[.NET]フォルダ選択ダイアログを利用する
        Dim fbd As New FolderBrowserDialog()
        ' The chosen folder becomes the destination directly. Unlike the source picker, this
        ' dialog lets the user create a new folder.
        fbd.Description = "コピー先フォルダを指定してください。"
        'デフォルトディレクトリ設定（マリコン・ドキュメント）
        fbd.RootFolder = System.Environment.SpecialFolder.Desktop
        fbd.SelectedPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        '[新しいフォルダを作成]ボタンを表示します。
        fbd.ShowNewFolderButton = True

        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtFolderTo.Text = fbd.SelectedPath
        End If
    End Sub

    '追加
    Private Sub cmdAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAppend.Click
        Dim bln As Boolean
        Dim int As Integer

        If txtFolderFrom.Text = String.Empty Then
            '処理なし
            Exit Sub
        End If

        If txtFolderFrom.Text = strFolderFromPrev Then
            '連続処理避け
            sbrStatus.Text = "同じ内容が入力されました。"
            Exit Sub
        End If

        'アイテム重複チェック
        bln = False
        ' Duplicates are found by exact string match, so "C:\Data" and "c:\data\" are both
        ' accepted as separate rows.
        For int = 0 To lstFolderFrom.Items.Count - 1
            If lstFolderFrom.Items(int).ToString() = txtFolderFrom.Text Then
                bln = True
                Exit For
            End If
        Next

        'アイテムが重複していない場合は、追加する
        If bln = False Then
            ' Rows added this way start unchecked, so CopyDirectory copies only their top-level
            ' files until the user ticks them.
            lstFolderFrom.Items.Add(txtFolderFrom.Text)
            'リストボックスを最終行付近までスクロールする
            lstFolderFrom.TopIndex = lstFolderFrom.Items.Count - 6
            strFolderFromPrev = txtFolderFrom.Text
            sbrStatus.Text = "コピー元フォルダを1個追加しました。"
            '件数表示
            sbrList.Text = lstFolderFrom.Items.Count & "行"
        Else
            sbrStatus.Text = "すでに登録されています。"
        End If

    End Sub

    '削除
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim lng As Integer = 0

        If lstFolderFrom.SelectedIndices.Count = 0 Then
            sbrStatus.Text = "削除する行を選択してください。"
            Exit Sub
        End If

        If MessageBox.Show("削除すると元に戻すことはできません。削除しますか?", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        '複数選択されている場合、削除により選択済みの項目が先頭より減っても
        '削除されるため、強制ループ・ブレーク　未選択項目に来た時点でブレーク
        Do While True
            If lstFolderFrom.SelectedIndices.Count = 0 Then
                Exit Do
            Else
                lstFolderFrom.Items.RemoveAt(lstFolderFrom.SelectedIndex)
                lng += 1
            End If
        Loop

        '前回処理日はクリア
        lblLastCopyDate.Text = String.Empty
        chkCopyDate.Checked = False

        sbrStatus.Text = lng & "行削除しました。"
        '件数表示
        sbrList.Text = lstFolderFrom.Items.Count & "行"

    End Sub

    'コピー実行
    Private Sub cmdCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim bln As Boolean
        Dim int As Integer

        'コピー状況
        lngFolderCreated = 0
        lngFolderDeleted = 0
        lngFileNewCopied = 0
        lngFileOverwritten = 0
        lngFileCopySkipped = 0
        lngFileCopyNA = 0
        lngFileDeleted = 0
        lngCopyRetryCount = 0

        sbrStatus.Text = "[F1] バージョン情報"

        '入力チェック
        If lstFolderFrom.Items.Count = 0 Then
            sbrStatus.Text = "コピー元フォルダを設定してください。"
            txtFolderFrom.Focus()
            Exit Sub
        End If
        If txtFolderTo.Text = String.Empty Then
            sbrStatus.Text = "コピー先フォルダを設定してください。"
            txtFolderTo.Focus()
            Exit Sub
        ElseIf Directory.Exists(txtFolderTo.Text) = False Then
            ' A missing destination is not created. This OK-only box returns OK, so the run always
            ' stops here.
            If MessageBox.Show("コピー先フォルダは見つかりませんでした。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                txtFolderTo.Focus()
                Exit Sub
            End If
        End If
        bln = False
        ' Only an exact string match between a source row and the destination stops the run here.
        For int = 0 To lstFolderFrom.Items.Count - 1
            If lstFolderFrom.Items(int).ToString() = txtFolderTo.Text Then
                bln = True
                Exit For
            End If
        Next
        If bln = True Then
            If MessageBox.Show("コピー先フォルダには、コピー元フォルダが設定されているフォルダが指定されています。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                txtFolderTo.Focus()
                Exit Sub
            End If
        End If

        '起動時・コピー元チェック
        bln = False
        ' A missing source is removed only after two confirmations. Removing a row leaves int
        ' where it is, because the next row shifts into that index. Keeping a row advances int and
        ' sets bln, so the user is asked once more whether to continue.
        int = 0
        Do While int <= lstFolderFrom.Items.Count - 1
            If Directory.Exists(lstFolderFrom.Items(int).ToString()) = False Then
                If MessageBox.Show("このフォルダは見つかりませんでした。削除しますか?" & vbCrLf & lstFolderFrom.Items(int).ToString(), "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                    bln = True
                    int = int + 1
                Else
                    If MessageBox.Show("削除すると元に戻すことはできません。削除しますか?", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                        bln = True
                        int = int + 1
                    Else
                        lstFolderFrom.Items.RemoveAt(int)
                        '件数表示
                        sbrList.Text = lstFolderFrom.Items.Count & "行"
                    End If
                End If
            Else
                int = int + 1
            End If
        Loop
        '全項目が削除された場合、中止
        If lstFolderFrom.Items.Count = 0 Then
            sbrStatus.Text = "コピー元フォルダを設定してください。"
            txtFolderFrom.Focus()
            Exit Sub
        End If
        If bln = True Then
            If MessageBox.Show("コピー元フォルダには、存在しないフォルダが設定されています。" & vbCrLf & "処理を続行しますか?", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        'キー操作を与えないようにする
        Call FORM_CONTROL(False)

        '前処理
        Dim blnBreak As Boolean
        Dim copyDate As Date

        blnBreak = False
        ' copyDate is the cutoff CopyDirectory applies to each file's last write time. The stored
        ' date is the last run's day at midnight, so files written on that day still qualify. With
        ' the box unchecked or no stored date, Date.MinValue lets every file through.
        If chkCopyDate.Checked = True Then
            If lblLastCopyDate.Text <> String.Empty Then
                copyDate = Date.Parse(lblLastCopyDate.Text)
            Else
                'Nullなので最小値
                copyDate = Date.MinValue
            End If
        Else
            'チェックされていないので最小値
            copyDate = Date.MinValue
        End If

        strXcopyError = String.Empty

        Try
            'コピー処理
            For int = 0 To lstFolderFrom.Items.Count - 1

                If blnBreak = True Then
                    '中止指示
                    Exit For
                End If

                ' A source folder that disappeared after the checks above is skipped without a
                ' message.
                If Directory.Exists(lstFolderFrom.Items(int).ToString()) = True Then
                    'ソース：VBA　文字列を区切ってレコードに格納する
                    Dim strCopyTo As String = txtFolderTo.Text
                    'strArr()　フォルダ名を区切り文字で分割した配列
                    Dim strArr() As String = Nothing

                    ' Each source copies into the destination plus the source's last path segment.
                    ' Example: source D:\Work\Docs with destination E:\Backup gives
                    ' E:\Backup\Docs. A source ending in a separator, such as D:\, has an empty
                    ' last segment and copies straight into E:\Backup.
                    strArr = Split(lstFolderFrom.Items(int).ToString(), Path.DirectorySeparatorChar)
                    If strArr(UBound(strArr)) <> String.Empty Then
                        strCopyTo += "\" & strArr(UBound(strArr))
                    End If

                    ' The folder is created before CopyDirectory runs, so CopyDirectory sees it as
                    ' existing and neither copies the source attributes onto it nor counts it as
                    ' created.
                    If Directory.Exists(strCopyTo) = False Then
                        Call Directory.CreateDirectory(strCopyTo)
                    End If

                    sbrStatus.Text = "コピーしています (" & lstFolderFrom.Items(int).ToString() & ")"
                    ' A checked row copies the whole tree. An unchecked row copies only the files
                    ' directly in the source folder, although DeleteNotExistFiles still removes
                    ' destination subfolders that have no same-named source folder.
                    If lstFolderFrom.GetItemChecked(int) Then
                        Call CopyDirectory(lstFolderFrom.Items(int).ToString(), strCopyTo, True, copyDate)
                    Else
                        Call CopyDirectory(lstFolderFrom.Items(int).ToString(), strCopyTo, False, copyDate)
                    End If
                    Me.Refresh()
                End If
            Next


            '前回処理日更新
            lblLastCopyDate.Text = Format(Today(), "yyyy/MM/dd")

            ' Today's date is stored in a named set even if some rows were skipped because their folder
            ' was missing.
            If cbxCopyDef.Text <> String.Empty Then
                PrivateProfileString.PutIni(Application.ProductName, "Date", lblLastCopyDate.Text, strIniPath & cbxCopyDef.Text & ".ini")

                'コピー定義を保存
                Call saveCopyDef(cbxCopyDef.Text)
            End If
            sbrStatus.Text = "コピーが完了しました。"
        Catch ex As Exception
            ' A file or folder that cannot be copied, deleted or created stops the copy. The date
            ' is not stored, and the counts so far are shown.
            sbrStatus.Text = "コピーを中止しました (" & ex.Message & ")"
        End Try

        'コピー状況を表示する
        lblCopyFile.Text = "フォルダ…作成：" & CStr(lngFolderCreated) & "/削除：" & CStr(lngFolderDeleted) & vbCrLf & _
        "ファイル…コピー(新規)：" & CStr(lngFileNewCopied) & "/コピー(上書)：" & CStr(lngFileOverwritten) & "/コピー不要：" & CStr(lngFileCopySkipped) & "/対象外：" & CStr(lngFileCopyNA) & "/削除：" & CStr(lngFileDeleted) & vbCrLf & _
        "コピー再試行回数：" & CStr(lngCopyRetryCount)

        ' Controls are re-enabled after both success and failure, since the Catch does not leave
        ' the method.
        Call FORM_CONTROL(True)

    End Sub

    '非同期イベントハンドラ(内部処理用)
    Private Sub p_OutputDataReceived _
            (ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        'データ受信時

    End Sub

    '非同期イベントハンドラ(内部処理用)
    Private Sub p_ErrorDataReceived _
            (ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        ' Keeps only the latest non-empty line. At end of stream e.Data is Nothing, which Visual
        ' Basic compares as equal to an empty string, so that case is skipped as well.
        If e.Data <> String.Empty Then
            strXcopyError = e.Data
        End If
        'エラー発生時
    End Sub

    '閉じる
    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes all 100 slots on every call. Slots past the list get an empty path, which makes the
    ''' loader stop there, so a shorter list never leaves old rows readable. Rows past 100 are not
    ''' saved, and the Date and VER3CONVERTED keys are left untouched.
    ''' </summary>
    Private Sub saveCopyDef(ByVal strCopyDef As String)
        Dim int As Integer

        'コピー元
        For int = 0 To 99
            If int < lstFolderFrom.Items.Count Then
                PrivateProfileString.PutIni(Application.ProductName, "FolderFrom_" & int, lstFolderFrom.Items(int).ToString(), strIniPath & strCopyDef & ".ini")
                If lstFolderFrom.GetItemChecked(int) = True Then
                    PrivateProfileString.PutIni(Application.ProductName, "FolderFromChecked_" & int, "1", strIniPath & strCopyDef & ".ini")
                Else
                    PrivateProfileString.PutIni(Application.ProductName, "FolderFromChecked_" & int, "0", strIniPath & strCopyDef & ".ini")
                End If
            Else
                'キーを消す
                PrivateProfileString.PutIni(Application.ProductName, "FolderFrom_" & int, String.Empty, strIniPath & strCopyDef & ".ini")
                PrivateProfileString.PutIni(Application.ProductName, "FolderFromChecked_" & int, "0", strIniPath & strCopyDef & ".ini")
            End If
        Next

        'コピー先
        PrivateProfileString.PutIni(Application.ProductName, "FolderTo", txtFolderTo.Text, strIniPath & strCopyDef & ".ini")

        'チェックボックス
        '前回処理の考慮　１：考慮する　０：しない　ファイル単位：ver2or3
        If chkCopyDate.Checked = True Then
            PrivateProfileString.PutIni(Application.ProductName, "CopyDate", "1", strIniPath & strCopyDef & ".ini")
        Else
            PrivateProfileString.PutIni(Application.ProductName, "CopyDate", "0", strIniPath & strCopyDef & ".ini")
        End If

    End Sub

    'フォーム操作制御
    Private Sub FORM_CONTROL(ByVal blnEnable As Boolean)
        Dim cs As Control
        If blnEnable = True Then
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.WaitCursor
        End If
        ' Only controls placed directly on the form are visited, and types not listed in the cases
        ' keep their state.
        For Each cs In Me.Controls
            Select Case True
                Case TypeOf cs Is Button
                    cs.Enabled = blnEnable
                Case TypeOf cs Is Label
                    cs.Enabled = blnEnable
                Case TypeOf cs Is TextBox
                    cs.Enabled = blnEnable
                Case TypeOf cs Is ListBox
                    cs.Enabled = blnEnable
                Case TypeOf cs Is CheckBox
                    cs.Enabled = blnEnable
                Case TypeOf cs Is ComboBox
                    cs.Enabled = blnEnable
            End Select
        Next
        ' Repaints so the disabled controls and wait cursor appear before the long synchronous
        ' copy begins.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The Refresh calls repaint progress, but input is not processed until
    ''' the method returns. Any IO exception propagates to cmdCopy_Click's Catch and ends the whole
    ''' run.
    ''' </summary>
    Private Sub CopyDirectory(ByVal sourceDirName As String, ByVal destDirName As String, ByVal copySubDirs As Boolean, ByVal copyDate As Date)
        '宛先フォルダが存在しない場合作成
        If Directory.Exists(destDirName) = False Then
            Directory.CreateDirectory(destDirName)
            '※元のフォルダの属性を反映させる
            File.SetAttributes(destDirName, File.GetAttributes(sourceDirName))
            sbrAction.Text = "フォルダ作成"
            lngFolderCreated += 1
        End If
        '宛先フォルダ名の後ろに'\'がついていないときは付ける
        If Not (destDirName(destDirName.Length - 1) = Path.DirectorySeparatorChar) Then

            destDirName = destDirName & Path.DirectorySeparatorChar
        End If

        'コピー元のディレクトリにあるファイルを宛先ディレクトリにコピーする
        'ディレクトリ内のファイルを取得
        Dim fileNames As String() = Directory.GetFiles(sourceDirName)
        Dim fileName As String
        Dim destFileName As String
        For Each fileName In fileNames
            lblCopyFile.Text = fileName
            sbrAction.Text = String.Empty
            'ファイル「対象か」
            If File.GetLastWriteTime(fileName) >= copyDate Then
                'オリジナルのファイル名で、宛先ディレクトリと同じ場合そのままコピー
                destFileName = destDirName & Path.GetFileName(fileName)
                'コピー先にファイルが存在していない場合
                If File.Exists(destFileName) = False Then
                    sbrAction.Text = "コピー(新規)"
                    Call copyFile(fileName, destFileName)
                    lngFileNewCopied += 1
                Else
                    ' An existing copy is overwritten only when the source is strictly newer. An
                    ' equal or newer destination counts as skipped, so a destination edited after
                    ' the source is kept.
                    If File.GetLastWriteTime(destFileName) < File.GetLastWriteTime(fileName) Then
                        sbrAction.Text = "コピー(上書)"
                        Call copyFile(fileName, destFileName)
                        lngFileOverwritten += 1
                    Else
                        sbrAction.Text = "コピー不要"
                        lngFileCopySkipped += 1
                    End If
                End If
            Else
                sbrAction.Text = "コピー対象外"
                lngFileCopyNA += 1
            End If
            Me.Refresh()
        Next fileName

        ' Pruning runs after this level's files are copied and before recursion, so each level is
        ' cleaned as the walk reaches it.
        Call DeleteNotExistFiles(sourceDirName, destDirName)

        '再帰呼び出しを使用してコピーする
        If copySubDirs = True Then
            Dim dirNames As String() = Directory.GetDirectories(sourceDirName)
            Dim dirName As String
            For Each dirName In dirNames
                ' The child's destination path is built from the parent's, so the recursion
                ' mirrors the source tree and each child call runs its own deletion pass.
                Call CopyDirectory(dirName, destDirName & Path.GetFileName(dirName), copySubDirs, copyDate)
                Me.Refresh()
            Next dirName
        End If

    End Sub

    ''' <summary>
    ''' Overwrites the destination, then checks that it exists, and repeats with one retry counted
    ''' per failed check. An exception from File.Copy is not caught here and ends the run.
    ''' </summary>
    Private Sub copyFile(ByVal sourceFileName As String, ByVal destFileName As String)
        'ソース：外付けHDDにCopyFile()が失敗する質問
        Do While True
            File.Copy(sourceFileName, destFileName, True)
            If File.Exists(destFileName) = True Then
                'ファイルが存在する場合、ファイルコピー成功
                Exit Do
            Else
                'ファイルコピー失敗→再試行
                lngCopyRetryCount += 1
            End If
            Me.Refresh()
        Loop
    End Sub

    ''' <summary>
    ''' Matches by name only against the entries directly in the source folder. A destination file
    ''' is deleted when no source file has its name, so a file named like a source folder is deleted
    ''' too, and the same holds for folders. A deleted folder counts once, whatever it contains.
    ''' </summary>
    Private Sub DeleteNotExistFiles(ByVal sourceDirName As String, ByVal destDirName As String)
        'ソースにないファイルを削除

        'コピー元・末尾に'\'がついていないときは付ける
        If Not (sourceDirName(sourceDirName.Length - 1) = Path.DirectorySeparatorChar) Then
            sourceDirName = sourceDirName & Path.DirectorySeparatorChar
        End If
        Dim fileNames As String() = Directory.GetFiles(destDirName)
        Dim fileName As String
        For Each fileName In fileNames
            If File.Exists(sourceDirName & Path.GetFileName(fileName)) = False Then
                sbrAction.Text = "ファイル削除"
                File.Delete(fileName)
                lngFileDeleted += 1
            End If
            Me.Refresh()
        Next

        Dim dirNames As String() = Directory.GetDirectories(destDirName)
        Dim dirName As String
        For Each dirName In dirNames
            If Directory.Exists(sourceDirName & Path.GetFileName(dirName)) = False Then
                sbrAction.Text = "フォルダ削除"
                Directory.Delete(dirName, True)
                lngFolderDeleted += 1
            End If
            Me.Refresh()
        Next dirName

    End Sub

    'ステータスバー左 バージョン表示
    Private Sub sbrStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbrStatus.Click
        ' Opens the about box modally with the application icon; F1 also reaches this handler.
        Dim obj As New frmAbout
        obj.LogoPictureBox.Image = My.Resources.iconBakCopy
        obj.ShowDialog()
        obj.Dispose()
    End Sub

End Class
