''' <summary>Saving a set through frmCopyDef and deleting a set (jobs 6 and 7).</summary>
Public Class CopySetTests
    Inherits MainWindowTest

    <Test>
    Public Sub TheNameDialogRefusesBadNamesAndCancelSavesNothing()
        StartMain()
        Dim messages As New List(Of String)
        OnDialogs(Sub(dialog)
                      Dim def As frmCopyDef = DirectCast(dialog, frmCopyDef)
                      ' These are three names the dialog must refuse, each with its own status
                      ' message. The dialog stays open after each refusal, so all three attempts
                      ' run inside one handler.
                      For Each strName As String In {"", "BAKCOPY", "a/b"}
                          def.txtCopyDef.Text = strName
                          def.cmdSave.PerformClick()
                          messages.Add(def.sbrStatus.Text)
                      Next
                      ' Cancel closes the dialog, and afterwards no set file and no list entry may
                      ' exist.
                      def.cmdCancel.PerformClick()
                  End Sub)

        frm.cmdSaveDef.PerformClick()
        Assert.That(messages, [Is].EqualTo({"保存するコピー定義の名称を入力でしてください。", "コピー定義の名称に使用できない文字列です。",
                                            "コピー定義(ファイル名)の名称に使用できない文字が含まれています。"}))
        Assert.That(Directory.GetFiles(strSets, "*.ini"), [Is].Empty)
        Assert.That(frm.cbxCopyDef.Items.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub SavingWritesTheSetAndSelectsIt()
        StartMain()
        frm.txtFolderFrom.Text = "/src/a"
        frm.cmdAppend.PerformClick()
        ' Only row 0 is checked here, so the saved file must store its flag as 1.
        frm.lstFolderFrom.SetItemChecked(0, True)
        frm.txtFolderTo.Text = "/dst"
        OnDialogs(Sub(dialog)
                      DirectCast(dialog, frmCopyDef).txtCopyDef.Text = "set1"
                      DirectCast(dialog, frmCopyDef).cmdSave.PerformClick()
                  End Sub)

        frm.cmdSaveDef.PerformClick()
        Dim strSet As String = File.ReadAllText(IniFile("set1"))
        ' An empty FolderFrom_1 entry is expected right after the single row. CopyDate=0 follows
        ' from the date checkbox being left unchecked.
        For Each strKey As String In {"VER3CONVERTED=1", "FolderFrom_0=/src/a", "FolderFromChecked_0=1", "FolderFrom_1=" & vbCrLf, "FolderTo=/dst", "CopyDate=0"}
            Assert.That(strSet, Does.Contain(strKey))
        Next
        Assert.That(frm.cbxCopyDef.Items, [Is].EqualTo({"set1"}))
        Assert.That(frm.cbxCopyDef.Text, [Is].EqualTo("set1"))
    End Sub

    <Test>
    Public Sub AnExistingNameIsOverwrittenOnlyAfterAsking()
        WriteIni("set1", "VER3CONVERTED=1", "FolderFrom_0=/src/old", "FolderTo=/dst")
        StartMain()
        frm.txtFolderFrom.Text = "/src/new"
        frm.cmdAppend.PerformClick()
        Dim strKept As String = Nothing
        OnDialogs(Sub(dialog)
                      DirectCast(dialog, frmCopyDef).txtCopyDef.Text = "set1"
                      ' The overwrite question opens from inside the name dialog, so it needs a
                      ' handler of its own. Answering Cancel must leave the file untouched, which
                      ' is checked by reading the file before the second save.
                      OnDialogs(Answer(DialogResult.Cancel))
                      DirectCast(dialog, frmCopyDef).cmdSave.PerformClick()
                      strKept = File.ReadAllText(IniFile("set1"))
                      ' The second attempt answers OK, so the existing file is replaced.
                      OnDialogs(Answer(DialogResult.OK))
                      DirectCast(dialog, frmCopyDef).cmdSave.PerformClick()
                  End Sub)

        frm.cmdSaveDef.PerformClick()
        Assert.That(strKept, Does.Contain("FolderFrom_0=/src/old"))
        ' The new row was never checked, so its flag is written as 0.
        Assert.That(File.ReadAllText(IniFile("set1")), Does.Contain("FolderFrom_0=/src/new" & vbCrLf & "FolderFromChecked_0=0" & vbCrLf & "FolderFrom_1=" & vbCrLf))
        Assert.That(frm.cbxCopyDef.Text, [Is].EqualTo("set1"))
    End Sub

    <Test>
    Public Sub DeletingASetRemovesItsFileAndName()
        WriteIni("set1", "VER3CONVERTED=1", "FolderFrom_0=/src/a")
        WriteIni("set2")
        StartMain()

        ' With no set chosen, delete only sets a status message and asks no question.
        frm.cmdDeleteDef.PerformClick()
        Assert.That(frm.sbrStatus.Text, [Is].EqualTo("削除するコピー定義を選択してください。"))
        frm.cbxCopyDef.Text = "set1"
        ' The answer is queued before the click because the confirmation blocks inside
        ' PerformClick.
        OnDialogs(Answer(DialogResult.Yes))
        frm.cmdDeleteDef.PerformClick()
        Assert.That(File.Exists(IniFile("set1")), [Is].False)
        Assert.That(frm.cbxCopyDef.Items, [Is].EqualTo({"set2"}))
    End Sub

End Class
