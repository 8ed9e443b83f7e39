''' <summary>
''' A list box that takes dragged files: DragEnter allows a copy only for file-drop data, DragDrop
''' appends the dropped full paths to Items, FileName copies them out as a string array, and
''' gfnc_blnListClear empties them.
''' </summary>
Public Class DropFileList
    Inherits System.Windows.Forms.ListBox

    Private Sub DropFileList_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        '' ファイル以外のドラッグは受け付けない
        If e.Data.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop) Then
            e.Effect = System.Windows.Forms.DragDropEffects.Copy
        Else
            e.Effect = System.Windows.Forms.DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Items are appended in drop order after the existing ones, and a path dropped twice is listed
    ''' twice.
    ''' </summary>
    Private Sub DropFileList_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        '' ドロップされたファイルをフルパスでリストに追加
        Items.AddRange(CType(e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop), String()))
    End Sub
    Public ReadOnly Property FileName() As String()
        '''------------------------------------------------------------------------------------
        ''' <summary>
        '''     リスト内のファイル名を返します
        ''' </summary>
        '''------------------------------------------------------------------------------------
        Get
            ' The upper bound is Count - 1, so three items give a three-element array and an empty
            ' list gives a zero-length one.
            Dim strFileName(Items.Count - 1) As String
            Items.CopyTo(strFileName, 0)
            Return strFileName
        End Get
    End Property
    Public Function gfnc_blnListClear() As Boolean
        '''------------------------------------------------------------------------------------
        ''' <summary>
        '''     リストをクリアします
        ''' </summary>
        '''------------------------------------------------------------------------------------
        Items.Clear()
        ' Always True.
        Return True
    End Function
End Class
