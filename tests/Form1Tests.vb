Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests

    '' Mono がドロップを届けるように DragDrop を起こす
    Private Shared Sub Raise(ByVal strEvent As String, ByVal objList As DropFileList, ByVal e As DragEventArgs)
        GetType(Control).GetMethod("On" + strEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objList, New Object() {e})
    End Sub
    Private Shared Function DragOf(ByVal objData As DataObject) As DragEventArgs
        Return New DragEventArgs(objData, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
    End Function
    Private Shared Sub Drop(ByVal objList As DropFileList, ByVal ParamArray strFiles() As String)
        Raise("DragDrop", objList, DragOf(New DataObject(DataFormats.FileDrop, strFiles)))
    End Sub

    <Fact>
    Public Sub StartsWithForm1AsMainWindow()
        Dim objMain As Form = Nothing
        Using objTimer As New Timer With {.Interval = 200}
            AddHandler objTimer.Tick,
                Sub()
                    objTimer.Stop()
                    objMain = Application.OpenForms(0)
                    objMain.Close()
                End Sub
            objTimer.Start()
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
            Dim e As DragEventArgs = DragOf(New DataObject(DataFormats.Text, "a.txt"))
            Raise("DragEnter", objList, e)
            Assert.Equal(DragDropEffects.None, e.Effect)

            e = DragOf(New DataObject(DataFormats.FileDrop, New String() {"/tmp/a.txt"}))
            Raise("DragEnter", objList, e)
            Assert.Equal(DragDropEffects.Copy, e.Effect)
        End Using
    End Sub
End Class
