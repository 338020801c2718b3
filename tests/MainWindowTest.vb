Imports System.Reflection

''' <summary>
''' Shows the main window as the program does (My.Forms' default instance, which frmCopyDef
''' reaches too) over an empty sets folder and an empty work folder, and closes it afterwards.
''' </summary>
Public MustInherit Class MainWindowTest

    Protected frm As frmbakCopy
    Protected ReadOnly strSets As String = Path.GetDirectoryName(Application.LocalUserAppDataPath)
    Protected ReadOnly strWork As String = Path.Combine(Path.GetTempPath(), "bakCopy.Tests")
    Private ReadOnly timers As New List(Of Timer)

    <SetUp>
    Public Sub CleanFolders()
        For Each strFile As String In Directory.GetFiles(strSets, "*.ini")
            File.Delete(strFile)
        Next
        If Directory.Exists(strWork) Then Directory.Delete(strWork, True)
        Directory.CreateDirectory(strWork)
    End Sub

    <TearDown>
    Public Sub CloseMain()
        For Each timer As Timer In timers
            timer.Dispose()
        Next
        timers.Clear()
        If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Close()
        Global.bakCopy.My.MyProject.Forms.frmbakCopy = Nothing
        frm = Nothing
    End Sub

    Protected Sub StartMain()
        frm = Global.bakCopy.My.MyProject.Forms.frmbakCopy
        frm.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Writes "&lt;name&gt;.ini" of the sets folder with these lines under [bakCopy].</summary>
    Protected Sub WriteIni(ByVal name As String, ParamArray lines As String())
        File.WriteAllText(IniFile(name), "[bakCopy]" & vbCrLf & String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

    Protected Function IniFile(ByVal name As String) As String
        Return Path.Combine(strSets, name & ".ini")
    End Function

    ''' <summary>Makes a file under the work folder with this last write time.</summary>
    Protected Sub MakeFile(ByVal name As String, ByVal written As Date)
        Dim strFile As String = Path.Combine(strWork, name)
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        File.WriteAllText(strFile, name)
        File.SetLastWriteTime(strFile, written)
    End Sub

    Protected Sub Press(ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>
    ''' Hands each modal dialog that opens from now on, in turn, to the next action, from a timer
    ''' that ticks in the dialog's message loop. A dialog that an action opens needs a call of its own.
    ''' </summary>
    Protected Sub OnDialogs(ParamArray actions As Action(Of Form)())
        Dim queue As New Queue(Of Action(Of Form))(actions)
        Dim done As New List(Of Form)
        For Each open As Form In Application.OpenForms
            done.Add(open)
        Next
        Dim timer As New Timer With {.Interval = 50}
        timers.Add(timer)
        AddHandler timer.Tick,
            Sub()
                Dim top As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                If top.Modal AndAlso Not done.Contains(top) AndAlso queue.Count > 0 Then
                    done.Add(top)
                    If queue.Count = 1 Then timer.Stop()
                    queue.Dequeue()(top)
                End If
            End Sub
        timer.Start()
    End Sub

    Protected Shared Function Answer(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(dialog) dialog.DialogResult = result
    End Function

End Class
