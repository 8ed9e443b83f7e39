Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Ionic.Zip
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' These tests drive Form1 and DropFileList through their real event handlers. They run one at a
''' time because they share Application.OpenForms and the program's folder.
''' </summary>
Public Class Form1Tests
    Implements IDisposable
    Private ReadOnly m_strExeDir As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)  ''ZenvaVex.exe の場所
    ''' <summary>
    ''' This is a random folder name under the temp path. The folder is only created by the first
    ''' MakeFile call.
    ''' </summary>
    Private ReadOnly m_strWork As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())  ''テスト用フォルダ

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit disposes each test's instance, so the work folder and everything written into it
        ' are removed recursively.
        If Directory.Exists(m_strWork) Then Directory.Delete(m_strWork, True)
    End Sub

    '' Mono が届けるように DragEnter・DragDrop を起こす
    Private Shared Sub Raise(ByVal strEvent As String, ByVal objList As DropFileList, ByVal e As DragEventArgs)
        ' Calls the protected Control.OnDragEnter or OnDragDrop by reflection, which raises the
        ' event that DropFileList handles.
        GetType(Control).GetMethod("On" + strEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objList, New Object() {e})
    End Sub
    Private Shared Function DragOf(ByVal objData As DataObject) As DragEventArgs
        ' Effect starts as None, so a handler that leaves it untouched is seen as refusing the
        ' drag.
        Return New DragEventArgs(objData, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
    End Function
    Private Shared Sub Drop(ByVal objList As DropFileList, ByVal ParamArray strFiles() As String)
        ' The paths go in as a FileDrop string array, the shape DropFileList casts back out.
        Raise("DragDrop", objList, DragOf(New DataObject(DataFormats.FileDrop, strFiles)))
    End Sub

    Private Function MakeFile(ByVal strName As String, ByVal strText As String) As String
        Dim strPath As String = Path.Combine(Directory.CreateDirectory(m_strWork).FullName, strName)
        File.WriteAllText(strPath, strText)
        Return strPath
    End Function

    '' ZenvaVex.exe の横にある一時フォルダ
    Private Function TempFolders() As String()
        ' Callers compare against an earlier snapshot, so matching folders that already existed
        ' are ignored.
        Return Directory.GetDirectories(m_strExeDir, "????????_??????")
    End Function

    '' 圧縮をクリックし、保存ダイアログには strZip を、メッセージボックスには OK を答える
    Private Shared Function Compress(ByVal objForm As Form1, ByVal strZip As String) As List(Of String)
        Dim lstMsg As New List(Of String)
        Using objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick,
                Sub()
                    ' The open forms are copied first because closing a message box inside the
                    ' loop changes the collection.
                    For Each objOpen As Form In Application.OpenForms.Cast(Of Form).ToArray()
                        Select Case objOpen.GetType().Name
                            Case "DialogForm"
                                Dim lstControl = objOpen.Controls.Cast(Of Control)()
                                lstControl.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strZip
                                lstControl.OfType(Of Button).First(Function(c) c.Text = "Save").PerformClick()
                            Case "MessageBoxForm"
                                ' Each message is recorded as caption, colon, text, read from a
                                ' private field of the box, as in the completion message asserted
                                ' below.
                                lstMsg.Add(objOpen.Text + ":" + CStr(objOpen.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objOpen)))
                                objOpen.Close()
                        End Select
                    Next
                End Sub
            objTimer.Start()
            ' The click blocks while the save dialog and message box run their modal loops. The
            ' timer ticks inside those loops and answers them, and Using stops it afterwards.
            objForm.圧縮CToolStripMenuItem.PerformClick()
        End Using
        Return lstMsg
    End Function

    <Fact>
    Public Sub StartsWithForm1AsMainWindow()
        Dim objMain As Form = Nothing
        Using objTimer As New Timer With {.Interval = 200}
            AddHandler objTimer.Tick,
                Sub()
                    objTimer.Stop()
                    ' The first open form is kept before closing so its type can be checked once
                    ' Main returns.
                    objMain = Application.OpenForms(0)
                    objMain.Close()
                End Sub
            objTimer.Start()
            ' Main runs its message loop here and returns only after the timer has closed the
            ' window.
            GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
        End Using
        Assert.IsType(Of Form1)(objMain)
    End Sub

    <Fact>
    Public Sub DroppedFilesAreListedAndClearEmptiesTheList()
        Using objForm As New Form1
            Drop(objForm.DropFileList1, "/tmp/a.txt", "/tmp/b.txt")
            Drop(objForm.DropFileList1, "/tmp/c.txt")
            Assert.Equal(New String() {"/tmp/a.txt", "/tmp/b.txt", "/tmp/c.txt"}, objForm.DropFileList1.FileName)

            objForm.クリアCToolStripMenuItem.PerformClick()
            Assert.Empty(objForm.DropFileList1.FileName)
        End Using
    End Sub

    <Fact>
    Public Sub OnlyDragsOfFilesAreTaken()
        Using objList As New DropFileList
            ' Plain text carries no FileDrop format, so DragEnter must refuse it.
            Dim e As DragEventArgs = DragOf(New DataObject(DataFormats.Text, "a.txt"))
            Raise("DragEnter", objList, e)
            Assert.Equal(DragDropEffects.None, e.Effect)

            e = DragOf(New DataObject(DataFormats.FileDrop, New String() {"/tmp/a.txt"}))
            Raise("DragEnter", objList, e)
            Assert.Equal(DragDropEffects.Copy, e.Effect)
        End Using
    End Sub

    <Fact>
    Public Sub CompressPacksTheListedFilesStampedWithThePickedDay()
        Dim dtDay As New Date(2024, 3, 5)
        Dim strZip As String = Path.Combine(m_strWork, "out.zip")
        Dim objForm As New Form1
        objForm.Show()
        Drop(objForm.DropFileList1, MakeFile("日本語.txt", "あいう"), MakeFile("b.txt", "bbb"))
        ' The picker is set to 14:30 on the day, yet the zip and every entry are expected at
        ' midnight, so only the date part is used.
        objForm.DateTimePicker1.Value = dtDay.AddHours(14.5)

        Assert.Equal(New String() {"zipzipzip:ファイルの圧縮が終了しました。"}, Compress(objForm, strZip))
        Assert.Equal(dtDay, File.GetLastWriteTime(strZip))
        Dim objSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        ' Names are read as Shift_JIS so the Japanese one decodes. The sorted list shows that
        ' entries hold only file names, not folders.
        Using objZip As ZipFile = ZipFile.Read(strZip, New ReadOptions With {.Encoding = objSjis})
            Assert.Equal(New String() {"b.txt", "日本語.txt"}, objZip.EntryFileNames.OrderBy(Function(s) s).ToArray())
            For Each objEntry As ZipEntry In objZip
                Assert.Equal(dtDay, objEntry.LastModified)
            Next
            Using objRead As New StreamReader(objZip("日本語.txt").OpenReader())
                Assert.Equal("あいう", objRead.ReadToEnd())
            End Using
        End Using

        '' 空のリストでは何も作らない
        objForm.クリアCToolStripMenuItem.PerformClick()
        ' After clearing, no message box appears and no zip is written.
        Assert.Empty(Compress(objForm, Path.Combine(m_strWork, "empty.zip")))
        Assert.False(File.Exists(Path.Combine(m_strWork, "empty.zip")))
        objForm.Close()
    End Sub

    <Fact>
    Public Sub QuitClosesTheFormAndRemovesItsTempFolders()
        Dim strBefore() As String = TempFolders()
        Dim objForm As New Form1
        objForm.Show()
        Drop(objForm.DropFileList1, MakeFile("a.txt", "a"))
        Compress(objForm, Path.Combine(m_strWork, "a.zip"))
        ' Compressing leaves exactly one new temp folder in the program's folder while the form
        ' stays open.
        Assert.Single(TempFolders().Except(strBefore))

        objForm.終了QToolStripMenuItem.PerformClick()
        Assert.True(objForm.IsDisposed)
        ' Quitting disposes the form and deletes the temp folders it created.
        Assert.Empty(TempFolders().Except(strBefore))
    End Sub
End Class
