' Copies the files listed in DropFileList1 into a new folder next to the executable, sets their
' creation, write and access times to the day picked in DateTimePicker1, zips them with DotNetZip,
' and gives the saved zip the same times. Each run that has files adds its temporary folder to
' m_strTempPath and advances m_intTempCNT. On closing, every recorded folder has its files deleted
' and is then removed.
Imports Ionic.Zip
Imports System
Imports Ionic.Zlib
Imports Microsoft.VisualBasic
Imports System.IO

Public Class Form1
    '' 一時ファイル保存先
    Dim m_intTempCNT As Integer = 0  ''保存先一時ファイル用のカウンター
    ''' <summary>
    ''' Grows by one slot per run that has files; m_intTempCNT is the index of the next slot, so
    ''' both must advance together.
    ''' </summary>
    Dim m_strTempPath() As String   ''一時ファイルの保存先

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '' 一時ファイルディレクトリの削除処理
        If Not m_strTempPath Is Nothing Then
            Dim i As Integer
            Dim strFilePath As String = ""

            For i = 0 To m_strTempPath.Length - 1
                ' Dir with a pattern starts the listing and Dir() without arguments continues it;
                ' RmDir needs the folder empty, which this loop gives for the flat files copied
                ' in.
                strFilePath = Dir(m_strTempPath(i) + "\*.*")
                While strFilePath <> ""
                    Kill(m_strTempPath(i) + "\" + strFilePath)
                    strFilePath = Dir()
                End While
                RmDir(m_strTempPath(i))
            Next
        End If
    End Sub
    Private Sub クリアCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles クリアCToolStripMenuItem.Click
        '''------------------------------------------------------------------------------------
        ''' <summary>
        '''     リストをクリアします 
        ''' </summary>
        '''------------------------------------------------------------------------------------
        DropFileList1.gfnc_blnListClear()
    End Sub
    Private Sub 終了QToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了QToolStripMenuItem.Click
        '''------------------------------------------------------------------------------------
        ''' <summary>
        '''     フォームを閉じます
        ''' </summary>
        '''------------------------------------------------------------------------------------
        Me.Close()
    End Sub
    Private Sub 圧縮CToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 圧縮CToolStripMenuItem.Click
        ''zipファイル名指定
        SaveFileDialog1.FileName = "*.zip"
        SaveFileDialog1.Filter = "zipファイル(zip.*)|*.zip"
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub ''キャンセルされたら終了

        Dim i As Integer    ''カウンター
        Dim strFile As String = SaveFileDialog1.FileName    ''保存ファイル名
        Dim strPath() As String = DropFileList1.FileName   ''リスト内ファイル名
        Dim strTempPath As String = ""  ''一時保存ファイル名
        Dim dtTime As Date '' タイムスタンプ

        ' Formatting to a date string and parsing it back drops the time of day, so a picked 14:30
        ' becomes 00:00 of that day.
        dtTime = DateValue(Format(DateTimePicker1.Value, "yyyy/MM/dd"))  ''時刻の追加


        If strPath.Length > 0 Then
            Dim strMsg As String = ""
            '' 一時フォルダの作成
            ReDim Preserve m_strTempPath(m_intTempCNT)
            m_strTempPath(m_intTempCNT) = System.IO.Path.GetDirectoryName( _
                System.Reflection.Assembly.GetExecutingAssembly.Location) + "\" + Format(Now(), "yyyyMMdd_HHmmss")
            MkDir(m_strTempPath(m_intTempCNT))

            '' 一時ファイルの作成
            For i = 0 To strPath.Length - 1
                strTempPath = m_strTempPath(m_intTempCNT) + "\" + Path.GetFileName(strPath(i))
                FileCopy(strPath(i), strTempPath)
                '' タイムスタンプの変更
                File.SetCreationTime(strTempPath, dtTime)
                File.SetLastWriteTime(strTempPath, dtTime)
                File.SetLastAccessTime(strTempPath, dtTime)
            Next

            '' 圧縮処理
            Using objZip As New ZipFile()
                ' Entry names are encoded as shift_jis, so Japanese file names are stored in that
                ' code page.
                objZip.ProvisionalAlternateEncoding = System.Text.Encoding.GetEncoding("shift_jis")
                objZip.CompressionLevel = Ionic.Zlib.CompressionLevel.BestCompression
                objZip.UseZip64WhenSaving = Zip64Option.AsNecessary
                ' A file that cannot be read is left out rather than aborting Save.
                objZip.ZipErrorAction = Ionic.Zip.ZipErrorAction.Skip

                strTempPath = Dir(m_strTempPath(m_intTempCNT) + "\*.*")
                While strTempPath <> ""
                    ' The empty archive directory places each file at the root of the zip.
                    objZip.AddFile(m_strTempPath(m_intTempCNT) + "\" + strTempPath, "")
                    strTempPath = Dir()
                End While
                objZip.Save(strFile)
            End Using
            ' Advanced only after Save returns, so an exception earlier lets the next run reuse
            ' this slot.
            m_intTempCNT = m_intTempCNT + 1

            '' 指定ファイルへのタイムスタンプの変更 
            File.SetCreationTime(strFile, dtTime)
            File.SetLastWriteTime(strFile, dtTime)
            File.SetLastAccessTime(strFile, dtTime)

            strMsg = "ファイルの圧縮が終了しました。"
            MsgBox(strMsg, vbInformation, Text)
        End If

    End Sub

End Class
