''' <summary>Start, load a set, source rows, keys and close (jobs 1 to 3, 5, 10 and 11).</summary>
Public Class MainWindowTests
    Inherits MainWindowTest

    <Test>
    Public Sub StartRestoresThePlaceListsTheSetsAndReloadsTheLastOne()
        ' Top=5000 lies below the screen, so the restored top is pulled back until the window's
        ' bottom meets the working area's bottom.
        WriteIni("bakCopy", "Top=5000", "Left=30", "Width=600", "Height=520", "CopyDef=set1")
        ' The first row is checked and the second is not. Date and CopyDate fill the last-copy
        ' label and the date checkbox.
        WriteIni("set1", "VER3CONVERTED=1", "FolderFrom_0=/src/a", "FolderFromChecked_0=1", "FolderFrom_1=/src/b",
                 "FolderFromChecked_1=0", "FolderTo=/dst", "Date=2026/12/01", "CopyDate=1")
        ' An empty set file still appears in the set list.
        WriteIni("set2")
        StartMain()

        Dim r As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' For example, with a working area from 0 to 1000 high, the expected top is 0 + 1000 - 520
        ' = 480.
        Assert.That({frm.Left, frm.Width, frm.Height, frm.Top}, [Is].EqualTo({30, 600, 520, r.Top + r.Height - 520}))
        Assert.That(frm.cbxCopyDef.Items, [Is].EqualTo({"set1", "set2"}))
        Assert.That(frm.cbxCopyDef.Text, [Is].EqualTo("set1"))
        Assert.That(frm.lstFolderFrom.Items, [Is].EqualTo({"/src/a", "/src/b"}))
        Assert.That({frm.lstFolderFrom.GetItemChecked(0), frm.lstFolderFrom.GetItemChecked(1)}, [Is].EqualTo({True, False}))
        Assert.That({frm.txtFolderTo.Text, frm.lblLastCopyDate.Text, frm.sbrList.Text}, [Is].EqualTo({"/dst", "2026/12/01", "2行"}))
        Assert.That(frm.chkCopyDate.Checked, [Is].True)
    End Sub

    <Test>
    Public Sub StartWithNoLastSetKeepsTheDesignerPlaceUnlessAllFourAreAboveZero()
        ' Top=0 fails the rule that all four values must be above zero, so the stored width of 900
        ' is ignored. With no CopyDef, no set is loaded.
        WriteIni("bakCopy", "Top=0", "Left=30", "Width=900", "Height=900")
        StartMain()

        Assert.That(frm.Width, [Is].Not.EqualTo(900))
        Assert.That(frm.cbxCopyDef.Items.Count, [Is].EqualTo(0))
        Assert.That({frm.sbrStatus.Text, frm.sbrList.Text}, [Is].EqualTo({"[F1] バージョン情報", "0行"}))
    End Sub

    <Test>
    Public Sub AnOldSetHasItsCheckMarksInvertedOnce()
        ' A set without VER3CONVERTED counts as old. Its first load shows the flags inverted and
        ' adds the marker to the file, and a later reload shows the flags as stored.
        WriteIni("old", "FolderFrom_0=/src/a", "FolderFromChecked_0=1", "FolderFrom_1=/src/b", "FolderFromChecked_1=0")
        WriteIni("other")
        StartMain()

        ' Setting the list's text is enough to load a set.
        frm.cbxCopyDef.Text = "old"
        Assert.That({frm.lstFolderFrom.GetItemChecked(0), frm.lstFolderFrom.GetItemChecked(1)}, [Is].EqualTo({False, True}))
        Assert.That(File.ReadAllText(IniFile("old")), Does.Contain("VER3CONVERTED=1"))
        frm.cbxCopyDef.Text = "other"
        frm.cbxCopyDef.Text = "old"
        Assert.That({frm.lstFolderFrom.GetItemChecked(0), frm.lstFolderFrom.GetItemChecked(1)}, [Is].EqualTo({True, False}))
    End Sub

    <Test>
    Public Sub AddingARowRefusesTheSameTextTwiceAndAListedFolder()
        StartMain()

        ' An empty source box adds nothing and leaves no row.
        frm.cmdAppend.PerformClick()
        Assert.That(frm.lstFolderFrom.Items.Count, [Is].EqualTo(0))
        frm.txtFolderFrom.Text = "/src/a"
        frm.cmdAppend.PerformClick()
        Assert.That({frm.sbrStatus.Text, frm.sbrList.Text}, [Is].EqualTo({"コピー元フォルダを1個追加しました。", "1行"}))
        ' Adding the same text twice in a row gets one message. Re-adding a folder that is already
        ' listed, after other input, gets a different message (checked below).
        frm.cmdAppend.PerformClick()
        Assert.That(frm.sbrStatus.Text, [Is].EqualTo("同じ内容が入力されました。"))
        frm.txtFolderFrom.Text = "/src/b"
        frm.cmdAppend.PerformClick()
        frm.txtFolderFrom.Text = "/src/a"
        frm.cmdAppend.PerformClick()
        Assert.That(frm.sbrStatus.Text, [Is].EqualTo("すでに登録されています。"))
        Assert.That(frm.lstFolderFrom.Items, [Is].EqualTo({"/src/a", "/src/b"}))
    End Sub

    <Test>
    Public Sub DeletingTheSelectedRowClearsTheDateFilter()
        ' The set has two rows and an active date filter, so deleting a row must clear both the
        ' last-copy date and the checkbox.
        WriteIni("set1", "VER3CONVERTED=1", "FolderFrom_0=/src/a", "FolderFrom_1=/src/b", "Date=2026/12/01", "CopyDate=1")
        StartMain()
        frm.cbxCopyDef.Text = "set1"

        ' Nothing is selected yet, so delete only asks for a selection.
        frm.cmdDelete.PerformClick()
        Assert.That(frm.sbrStatus.Text, [Is].EqualTo("削除する行を選択してください。"))
        ' Selecting a row shows the row count and the Del key hint in the status bar.
        frm.lstFolderFrom.SelectedIndex = 1
        Assert.That(frm.sbrStatus.Text, [Is].EqualTo("1行選択されています。[Del] 削除"))
        ' The answer is queued before the click because the confirmation blocks inside
        ' PerformClick.
        OnDialogs(Answer(DialogResult.Yes))
        frm.cmdDelete.PerformClick()
        Assert.That(frm.lstFolderFrom.Items, [Is].EqualTo({"/src/a"}))
        Assert.That({frm.sbrStatus.Text, frm.sbrList.Text, frm.lblLastCopyDate.Text}, [Is].EqualTo({"1行削除しました。", "1行", ""}))
        Assert.That(frm.chkCopyDate.Checked, [Is].False)
    End Sub

    <Test>
    Public Sub HoveringARowShowsItsFullPath()
        StartMain()
        frm.lstFolderFrom.Items.Add("/a/long/source/folder")

        ' The point is 5 and 2 pixels inside the first row's rectangle. OnMouseMove is protected,
        ' so it is invoked by reflection.
        Dim bounds As Rectangle = frm.lstFolderFrom.GetItemRectangle(0)
        Dim onMove As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onMove.Invoke(frm.lstFolderFrom, {New MouseEventArgs(MouseButtons.None, 0, bounds.X + 5, bounds.Y + 2, 0)})
        Assert.That(frm.ToolTip1.GetToolTip(frm.lstFolderFrom), [Is].EqualTo("/a/long/source/folder"))
    End Sub

    <Test>
    Public Sub EscClearsTheSourceBoxAndF5Copies()
        StartMain()
        frm.txtFolderFrom.Text = "/src/a"

        ' Keys are raised through the form's own key-down handling. With no rows, F5 stops at the
        ' first check of the copy.
        Press(Keys.Escape)
        Assert.That(frm.txtFolderFrom.Text, [Is].Empty)
        Press(Keys.F5)
        Assert.That(frm.sbrStatus.Text, [Is].EqualTo("コピー元フォルダを設定してください。"))
    End Sub

    <Test>
    Public Sub CloseStoresTheSetNameTheSetAndThePlace()
        WriteIni("set1", "VER3CONVERTED=1", "FolderFrom_0=/src/a", "FolderFromChecked_0=1", "FolderTo=/dst")
        StartMain()
        frm.cbxCopyDef.Text = "set1"
        frm.txtFolderFrom.Text = "/src/b"
        frm.cmdAppend.PerformClick()
        ' These distinct values let each saved number be matched exactly.
        frm.SetBounds(40, 50, 610, 530)

        ' Exit writes both the settings file (last set and place) and the current set, including
        ' the row added since loading.
        frm.cmdExit.PerformClick()
        Dim strSettings As String = File.ReadAllText(IniFile("bakCopy"))
        For Each strKey As String In {"CopyDef=set1", "Top=50", "Left=40", "Width=610", "Height=530"}
            Assert.That(strSettings, Does.Contain(strKey))
        Next
        Dim strSet As String = File.ReadAllText(IniFile("set1"))
        ' The added row is stored unchecked, and CopyDate=0 because the checkbox was never set.
        ' Each key is matched together with its line end, so for example "Top=50" cannot match a
        ' longer value such as "Top=500".
        For Each strKey As String In {"FolderFrom_0=/src/a", "FolderFromChecked_0=1", "FolderFrom_1=/src/b", "FolderFromChecked_1=0", "FolderTo=/dst", "CopyDate=0"}
            Assert.That(strSet, Does.Contain(strKey & vbCrLf))
        Next
    End Sub

End Class
