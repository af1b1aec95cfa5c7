' One test a job of 個包装, through Form1 as the program joins it. Needs a display (Xvfb) and MONO_IOMAP=all.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test and disposes it afterwards, so every test gets its
    ''' own form, folder and message.
    ''' </summary>
    Private ReadOnly form As Form1 = New Form1()
    ''' <summary>
    ''' Each test gets a fresh randomly named folder under the temp path, and Dispose deletes it
    ''' recursively with everything the run wrote there.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private message As String

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Calls the protected Control method named by name on ListBox1 through reflection, so the
    ''' form's handlers run as for a real drag. The caller reads Effect from the returned args; it
    ''' starts at None, so any other value was set by a handler.
    ''' </summary>
    Private Function Raise(name As String, data As IDataObject) As DragEventArgs
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Controls("ListBox1"), {e})
        Return e
    End Function

    ' Clicks 実行; MsgBox waits, so a second Timer notes and closes the message box it finds.
    Private Sub ClickRun()
        ' The modal MsgBox keeps pumping messages, so this timer still ticks every 100 ms while
        ' PerformClick is blocked.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form)().ToArray()
                                        ' Any open form other than the one under test is taken as
                                        ' the message box; its private msgbox_text field is read
                                        ' before it is closed.
                                        If box IsNot form Then
                                            message = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                            box.Close()
                                        End If
                                    Next
                                End Sub
        form.Show()
        closer.Start()
        CType(form.Controls("Button1"), Button).PerformClick()
        ' PerformClick has returned here, so the timer is stopped and cannot fire during a later
        ' test.
        closer.Dispose()
    End Sub

    Private Function Entries(zip As String) As String()
        Using file As New ZipFile(zip)
            ' ToArray runs before Using closes the archive, and sorting keeps the asserts
            ' independent of entry order.
            Return file.Cast(Of ZipEntry)().Select(Function(entry) entry.Name).OrderBy(Function(name) name).ToArray()
        End Using
    End Function

    <Fact>
    Sub StartOpensForm1WithInstructions()
        ' Creates the application object through its non-public constructor and calls
        ' OnCreateMainForm directly, so no message loop is started.
        Dim app = GetType(Form1).Assembly.GetType("個包装.My.MyApplication")
        Dim instance = Activator.CreateInstance(app, True)
        app.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(instance, Nothing)
        Dim main = CType(app.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(instance), Form)

        Assert.IsType(Of Form1)(main)
        Assert.Equal("個包装 v1.0", main.Text)
        Assert.Equal(4, CType(main.Controls("ListBox1"), ListBox).Items.Count)
        Assert.Equal("実行", main.Controls("Button1").Text)
    End Sub

    <Fact>
    Sub DropAcceptsFilesOnlyAndReplacesList()
        ' a.txt does not exist yet, so the drop keeps paths as given and does not check that they
        ' exist.
        Dim paths = {Path.Combine(dir, "a.txt"), dir}
        Assert.Equal(DragDropEffects.Copy, Raise("OnDragEnter", New DataObject(DataFormats.FileDrop, paths)).Effect)
        Assert.Equal(DragDropEffects.None, Raise("OnDragEnter", New DataObject(DataFormats.Text, "a")).Effect)

        Raise("OnDragDrop", New DataObject(DataFormats.FileDrop, paths))

        Assert.Equal(paths, CType(form.Controls("ListBox1"), ListBox).Items.Cast(Of String)())
    End Sub

    <Fact>
    Sub RunZipsEachFileAndFolderBesideIt()
        Dim file = Path.Combine(dir, "a.txt")
        Dim folder = Path.Combine(dir, "f")
        System.IO.File.WriteAllText(file, "a")
        ' The old a.txt.zip ends up holding only a.txt.
        System.IO.File.WriteAllText(file & ".zip", "old")
        Dim own = Directory.CreateDirectory(Path.Combine(dir, "a_.txt")).FullName
        System.IO.File.WriteAllText(Path.Combine(own, "keep.txt"), "k")
        Directory.CreateDirectory(Path.Combine(folder, "s"))
        Directory.CreateDirectory(Path.Combine(folder, "empty"))
        System.IO.File.WriteAllText(Path.Combine(folder, "s", "b.txt"), "b")
        Raise("OnDragDrop", New DataObject(DataFormats.FileDrop, {file, folder}))

        ClickRun()

        Assert.Equal({"a.txt"}, Entries(file & ".zip"))
        ' Only a_.txt and f remain as folders after the run, so it creates no new directories.
        Assert.Equal({own, folder}, Directory.GetDirectories(dir).OrderBy(Function(name) name))
        Assert.True(System.IO.File.Exists(Path.Combine(own, "keep.txt")))
        ' Entry names are relative to the folder and use "/", and the empty folder still gets its
        ' own entry.
        Assert.Equal({"empty/", "s/b.txt"}, Entries(folder & ".zip"))
        Dim bar = CType(form.Controls("ProgressBar1"), ProgressBar)
        Assert.Equal(bar.Maximum, bar.Value)
        Assert.Equal("完了", message)
    End Sub

    <Fact>
    Sub RunBeforeDropDoesNothing()
        ClickRun()

        ' With nothing dropped, the bar keeps its Maximum of 100 and no message box opens.
        Assert.Equal(100, CType(form.Controls("ProgressBar1"), ProgressBar).Maximum)
        Assert.Null(message)
    End Sub
End Class
