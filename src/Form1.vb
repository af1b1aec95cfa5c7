' Zips each file or folder dropped on the list into its own archive with SharpZipLib's FastZip.
' DragEnter accepts only file drops, DragDrop fills the list, and the button walks the list. Each
' archive is written beside its source as source path plus ".zip". Since CreateZip takes a folder,
' a single file is first copied into a temporary folder, which is deleted afterwards. The checkbox
' only switches the output path controls on or off.
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip

Public Class Form1

    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragEnter
        'ドラッグされたデータ形式を調べ、ファイルのときはコピーとする
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragDrop
        'ドロップされたすべてのファイル名を取得する
        Dim fileName As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' Clearing first makes each drop replace the earlier list, including the prompt text.
        ListBox1.Items.Clear()
        ListBox1.Items.AddRange(fileName)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The list starts out holding only the drop prompt, so if it is still first, nothing has
        ' been dropped yet.
        If ListBox1.Items.Item(0).ToString = "ここに圧縮したいファイル/フォルダをドロップしてください。" Then
            Exit Sub
        End If

        Dim recurse As Boolean = True

        ' The maximum is Count - 1 so the last index fills the bar: 3 items give Maximum 2 and
        ' values 0, 1, 2.
        ProgressBar1.Maximum = ListBox1.Items.Count - 1

        For i As Long = 0 To ListBox1.Items.Count - 1
            Dim inpath As String = ListBox1.Items(i).ToString
            ' For example, C:\a\b.txt gives C:\a\b.txt.zip and folder C:\a\d gives C:\a\d.zip.
            Dim outpath As String = ListBox1.Items(i).ToString & ".zip"

            Dim picksrc As String
            If System.IO.File.Exists(inpath) Then
                ' A dropped file is copied into a sibling folder built from its name parts, e.g.
                ' C:\a\b.txt into C:\a\b_.txt\, because CreateZip takes a folder. A name already in use
                ' is the user's, so "_" is added until the name is free.
                picksrc = System.IO.Path.GetDirectoryName(inpath) + "\" + System.IO.Path.GetFileNameWithoutExtension(inpath) + "_" + System.IO.Path.GetExtension(inpath)
                Do While System.IO.Directory.Exists(picksrc) OrElse System.IO.File.Exists(picksrc)
                    picksrc += "_"
                Loop
                System.IO.Directory.CreateDirectory(picksrc)
                System.IO.File.Copy(inpath, picksrc + "\" + System.IO.Path.GetFileName(inpath))
            Else
                ' A dropped folder is zipped as it stands, so the archive holds its contents.
                picksrc = inpath
            End If


            Dim zipEngine = New ICSharpCode.SharpZipLib.Zip.FastZip

            ' Empty subfolders are kept as entries, and Zip64 headers are added only when sizes
            ' need them.
            zipEngine.CreateEmptyDirectories = True
            zipEngine.UseZip64 = ICSharpCode.SharpZipLib.Zip.UseZip64.Dynamic
            Try
                ' With no file or directory filter and recurse set, every file in every subfolder
                ' is included.
                zipEngine.CreateZip(outpath, picksrc, recurse, Nothing, Nothing)
            Finally
                If System.IO.File.Exists(inpath) Then
                    ' Removes only the temporary copy folder, also when zipping fails; a dropped folder is left in place.
                    System.IO.Directory.Delete(picksrc, True)
                End If
            End Try
            ' The loop runs on the UI thread, so the form is repainted here to show progress
            ' between items.
            Me.Update()
            ProgressBar1.Value = i

        Next i
        MsgBox("完了")
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In a one-line If, both colon-separated statements depend on the condition, matching the
        ' checked branch below.
        If CheckBox1.Checked Then OutputPassText.Enabled = False : BrowsePath.Enabled = False
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            OutputPassText.Enabled = False
            BrowsePath.Enabled = False
        Else
            OutputPassText.Enabled = True
            BrowsePath.Enabled = True
        End If
    End Sub

    Private Sub BrowsePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowsePath.Click

    End Sub
End Class
