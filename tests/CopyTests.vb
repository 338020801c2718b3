''' <summary>The copy, its checks, and the unattended run (jobs 8 and 9).</summary>
Public Class CopyTests
    Inherits MainWindowTest

    ''' <summary>
    ''' These two fixed write times fall on either side of the 2021/01/01 last-copy date used in the
    ''' sets.
    ''' </summary>
    Private ReadOnly datOld As New Date(2020, 1, 1)
    Private ReadOnly datNew As New Date(2024, 1, 1)

    ''' <summary>
    ''' In src/a there is one file missing from the destination, one newer than its copy, one equal
    ''' to its copy, and a subfolder. src/b has one file and a subfolder. dst/a also holds an extra
    ''' file and an extra folder that have no source.
    ''' </summary>
    Private Sub MakeSourcesAndDestination()
        MakeFile("src/a/new.txt", datNew)
        MakeFile("src/a/newer.txt", datNew)
        MakeFile("src/a/same.txt", datNew)
        MakeFile("src/a/sub/deep.txt", datNew)
        MakeFile("src/b/flat.txt", datNew)
        MakeFile("src/b/sub/skipped.txt", datNew)
        MakeFile("dst/a/newer.txt", datOld)
        MakeFile("dst/a/same.txt", datNew)
        MakeFile("dst/a/extra.txt", datNew)
        MakeFile("dst/a/extra/file.txt", datNew)
    End Sub

    <Test>
    Public Sub CopyMirrorsEachSourceIntoItsLastFolderName()
        MakeSourcesAndDestination()
        ' Row 0 (src/a) is checked and row 1 (src/b) is not. The expected result shows that the
        ' checked row is copied with its subfolders, while the unchecked row is copied without
        ' them.
        WriteIni("set1", "VER3CONVERTED=1", "FolderFrom_0=" & strWork & "/src/a", "FolderFromChecked_0=1",
                 "FolderFrom_1=" & strWork & "/src/b", "FolderFromChecked_1=0", "FolderTo=" & strWork & "/dst", "Date=2021/01/01")
        StartMain()
        frm.cbxCopyDef.Text = "set1"

        frm.cmdCopy.PerformClick()
        Dim files As String() = Directory.GetFiles(Path.Combine(strWork, "dst"), "*", SearchOption.AllDirectories)
        ' The destination is mirrored: extra.txt and the extra folder in dst/a are removed, and
        ' skipped.txt under src/b/sub is not copied.
        Assert.That(Array.ConvertAll(files, Function(f) f.Substring(strWork.Length)),
                    [Is].EquivalentTo({"/dst/a/new.txt", "/dst/a/newer.txt", "/dst/a/same.txt", "/dst/a/sub/deep.txt", "/dst/b/flat.txt"}))
        Assert.That(File.GetLastWriteTime(Path.Combine(strWork, "dst/a/newer.txt")), [Is].EqualTo(datNew))
        ' File counts traced: new 3 (new.txt, deep.txt, flat.txt), overwritten 1 (newer.txt), not
        ' needed 1 (same.txt), and deleted 1 (extra.txt). The date filter is off, so excluded is
        ' 0.
        Assert.That(frm.lblCopyFile.Text, [Is].EqualTo("フォルダ…作成：1/削除：1" & vbCrLf &
                    "ファイル…コピー(新規)：3/コピー(上書)：1/コピー不要：1/対象外：0/削除：1" & vbCrLf & "コピー再試行回数：0"))
        ' A completed copy writes today's date both to the label and into the set file.
        Dim strToday As String = Format(Today(), "yyyy/MM/dd")
        Assert.That(frm.lblLastCopyDate.Text, [Is].EqualTo(strToday))
        Assert.That(File.ReadAllText(IniFile("set1")), Does.Contain("Date=" & strToday & vbCrLf))

        ' A file where a destination folder must go stops the copy; the window comes back with the counts.
        Directory.Delete(Path.Combine(strWork, "dst/b"), True)
        MakeFile("dst/b", datNew)
        ' The label is reset so the next assertions can show that a stopped copy does not renew
        ' the date.
        frm.lblLastCopyDate.Text = "2021/01/01"
        frm.cmdCopy.PerformClick()
        Assert.That({frm.cmdCopy.Enabled, frm.Cursor Is Cursors.Default}, [Is].All.True)
        Assert.That(frm.sbrStatus.Text, Does.StartWith("コピーを中止しました"))
        ' src/a runs first, and its four files are now all up to date, so it reports 4 not needed
        ' before the stop. The button and cursor must be restored even though the copy failed.
        Assert.That(frm.lblCopyFile.Text, Does.StartWith("フォルダ…作成：0/削除：0" & vbCrLf & "ファイル…コピー(新規)：0/コピー(上書)：0/コピー不要：4"))
        Assert.That(frm.lblLastCopyDate.Text, [Is].EqualTo("2021/01/01"))
    End Sub

    <Test>
    Public Sub TheDateFilterSkipsFilesOlderThanTheLastCopy()
        MakeFile("src/a/old.txt", datOld)
        MakeFile("src/a/new.txt", datNew)
        MakeFile("dst/x", datNew)
        ' CopyDate=1 turns on the date filter against 2021/01/01. old.txt (2020) is counted as
        ' excluded, and new.txt (2024) is copied as new. dst/x only makes the destination folder
        ' exist beforehand.
        WriteIni("set1", "VER3CONVERTED=1", "FolderFrom_0=" & strWork & "/src/a", "FolderTo=" & strWork & "/dst", "Date=2021/01/01", "CopyDate=1")
        StartMain()
        frm.cbxCopyDef.Text = "set1"

        frm.cmdCopy.PerformClick()
        Assert.That(Directory.GetFiles(Path.Combine(strWork, "dst/a")), [Is].EqualTo({Path.Combine(strWork, "dst/a/new.txt")}))
        Assert.That(frm.lblCopyFile.Text, Does.Contain("コピー(新規)：1/コピー(上書)：0/コピー不要：0/対象外：1"))
    End Sub

    <Test>
    Public Sub CopyChecksTheRowsAndFoldersFirst()
        StartMain()
        ' With an empty list, the first check fails before the destination is looked at.
        frm.cmdCopy.PerformClick()
        Assert.That(frm.sbrStatus.Text, [Is].EqualTo("コピー元フォルダを設定してください。"))

        ' The row is added straight to the list, bypassing the add button, and names a folder that
        ' does not exist.
        frm.lstFolderFrom.Items.Add(strWork & "/missing")
        frm.cmdCopy.PerformClick()
        Assert.That(frm.sbrStatus.Text, [Is].EqualTo("コピー先フォルダを設定してください。"))

        Dim intAsked As Integer = 0
        Dim counted As Func(Of DialogResult, Action(Of Form)) = Function(result) Sub(dialog)
                                                                                 intAsked += 1
                                                                                 dialog.DialogResult = result
                                                                             End Sub
        ' In both cases, a destination that does not exist and a destination equal to the missing
        ' source, one dialog appears and is answered OK. The row stays, so OK removes nothing.
        For Each strTo As String In {strWork & "/nowhere", strWork & "/missing"}
            frm.txtFolderTo.Text = strTo
            OnDialogs(counted(DialogResult.OK))
            frm.cmdCopy.PerformClick()
        Next
        Assert.That(intAsked, [Is].EqualTo(2))
        Assert.That(frm.lstFolderFrom.Items.Count, [Is].EqualTo(1))

        frm.txtFolderTo.Text = strWork
        ' With an existing destination, two dialogs appear in turn and both are answered Yes. That
        ' removes the missing row and clears the date, which leaves an empty list that fails the
        ' first check again.
        OnDialogs(counted(DialogResult.Yes), counted(DialogResult.Yes))
        frm.cmdCopy.PerformClick()
        Assert.That(intAsked, [Is].EqualTo(4))
        Assert.That(frm.lstFolderFrom.Items.Count, [Is].EqualTo(0))
        Assert.That({frm.sbrStatus.Text, frm.sbrList.Text, frm.lblLastCopyDate.Text}, [Is].EqualTo({"コピー元フォルダを設定してください。", "0行", ""}))
    End Sub

    <Test>
    Public Sub ASetNameOnTheCommandLineCopiesSavesAndExits()
        MakeFile("src/a/new.txt", datNew)
        ' The command-line run reads its set from this per-user folder, not from the sets folder
        ' the in-process tests use.
        Dim strProgramSets As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "bakCopy", "bakCopy")
        Directory.CreateDirectory(strProgramSets)
        Dim strSet As String = Path.Combine(strProgramSets, "nightly.ini")
        File.WriteAllText(strSet, "[bakCopy]" & vbCrLf & "VER3CONVERTED=1" & vbCrLf & "FolderFrom_0=" & strWork & "/src/a" & vbCrLf & "FolderTo=" & strWork & vbCrLf)

        ' The built program runs as a separate process with the set name as its only argument. It
        ' must copy, store today's date in the set and exit within a minute.
        Using run As Process = Process.Start("mono", """" & GetType(frmbakCopy).Assembly.Location & """ nightly")
            Assert.That(run.WaitForExit(60000), [Is].True)
        End Using
        Assert.That(File.Exists(Path.Combine(strWork, "a/new.txt")), [Is].True)
        Assert.That(File.ReadAllText(strSet), Does.Contain("Date=" & Format(Today(), "yyyy/MM/dd") & vbCrLf))
        File.Delete(strSet)

        ' An unknown set name does not make the program exit on its own: it is still running after
        ' five seconds, so it is killed.
        Using run As Process = Process.Start("mono", """" & GetType(frmbakCopy).Assembly.Location & """ unknown")
            Assert.That(run.WaitForExit(5000), [Is].False)
            run.Kill()
        End Using
    End Sub

End Class
