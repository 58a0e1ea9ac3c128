Imports System.Reflection
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test drives the program's own Form1 default instance through its buttons and menus, on
' copies of the files in data/.
Public Class JobTests
    ''' <summary>
    ''' These flags reach private members of Form1 and of the WinForms dialog types.
    ''' </summary>
    Private Const Hidden = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test works in its own fresh folder.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' This is the same default instance that showtag writes to, so the tests see what the
    ''' program's code sets.
    ''' </summary>
    Private ReadOnly Form1 As SoundTag.Form1 = Global.SoundTag.My.MyProject.Forms.Form1

    Public Sub New()
        Directory.CreateDirectory(dir)
        For Each f In Directory.GetFiles("data")
            ' The tests modify copies, never the originals in data/.
            File.Copy(f, Data(Path.GetFileName(f)))
        Next
        Form1.Show()
        ' All tests share this one form, and they run one at a time per the assembly attribute. So
        ' rows left by an earlier test are cleared, and cekdata restores the empty state.
        Form1.DataGridView1.Rows.Clear()
        SoundTag.fileoperation.cekdata()
    End Sub

    Private Function Data(name As String) As String
        Return Path.Combine(dir, name)
    End Function

    Private Function Click(item As Object, Optional fileName As String = Nothing, Optional lyrics As String = Nothing) As String
        ' item is an Object, so PerformClick is late-bound and works for buttons and tool strip
        ' items alike.
        Return Answering(Sub() item.PerformClick(), fileName, lyrics)
    End Function

    ''' <summary>
    ''' Runs act while a timer answers the modal windows it opens: the file dialog gets
    ''' fileName (Nothing cancels it), the lyrics dialog gets lyrics and is saved, and each
    ''' MsgBox is closed. Returns the text of the MsgBoxes.
    ''' </summary>
    Private Function Answering(act As Action, fileName As String, Optional lyrics As String = Nothing) As String
        ' answered holds dialogs already handled, so a later tick does not answer them again while
        ' they close.
        Dim said = "", answered As New List(Of Form)
        ' A WinForms Timer ticks on the UI thread, and modal windows keep pumping messages, so it
        ' fires while act is blocked in ShowDialog or MsgBox.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' The list is copied first, because closing a form changes OpenForms during the
                ' loop.
                For Each f As Form In Application.OpenForms.Cast(Of Form).Except(answered).ToArray()
                    Select Case f.GetType().Name
                        Case "MessageBoxForm"
                            ' Message box texts are concatenated, so one result can hold several
                            ' messages.
                            said &= f.GetType().GetField("msgbox_text", Hidden).GetValue(f)
                            f.Close()
                        Case "DialogForm"
                            ' The dialog's controls are private fields of Form1.OpenFileDialog1,
                            ' the dialog that all the form's code uses.
                            Dim field = Function(name As String) GetType(FileDialog).GetField(name, Hidden).GetValue(Form1.OpenFileDialog1)
                            answered.Add(f)
                            field("fileNameComboBox").Text = fileName
                            ' BeginInvoke defers the click until this tick returns, so the
                            ' dialog's own modal loop handles it. A Nothing fileName cancels the
                            ' dialog.
                            f.BeginInvoke(Sub() field(If(fileName Is Nothing, "cancelButton", "openSaveButton")).PerformClick())
                        Case "addlyric"
                            Dim dialog As SoundTag.addlyric = f
                            answered.Add(f)
                            dialog.TextBox1.Text = lyrics
                            f.BeginInvoke(Sub()
                                              ' The tests expect this click to store the text as
                                              ' lyrics; the dialog is then closed.
                                              dialog.Button1.PerformClick()
                                              dialog.Close()
                                          End Sub)
                    End Select
                Next
            End Sub
        timer.Start()
        act()
        ' The timer stops once act returns, so it cannot answer windows opened by later steps.
        timer.Stop()
        Return said
    End Function

    ' Drops the files on the empty-state panel through Form1's own handler.
    Private Function Drop(ParamArray names As String()) As String
        Dim files = New DataObject(DataFormats.FileDrop, names.Select(AddressOf Data).ToArray())
        ' Files_DragDrop is private, so it is reached through reflection, with Panel3 as the
        ' sender.
        Dim handler = GetType(SoundTag.Form1).GetMethod("Files_DragDrop", Hidden)
        ' A Nothing fileName means any file dialog opened here is cancelled.
        Return Answering(Sub() handler.Invoke(Form1, {Form1.Panel3, New DragEventArgs(files, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)}), Nothing)
    End Function

    Private Function ReadTag(name As String) As TagLib.Tag
        ' The tag is read fresh from disk, independent of what the form shows.
        Return TagLib.File.Create(Data(name)).Tag
    End Function

    <Fact> Sub Start_MakesForm1TheMainFormInTheEmptyState()
        Dim app As New Global.SoundTag.My.MyApplication()
        ' OnCreateMainForm is protected, so reflection is used to reach it.
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Assert.Same(Form1, app.GetType().GetProperty("MainForm", Hidden).GetValue(app))
        Assert.Equal({"Ready", "<blank>"}, {Form1.lbstatus1.Text, Form1.Textbox1.Text})
        Assert.True(Form1.Panel3.Visible And Not Form1.btnsave.Enabled)
    End Sub

    <Fact> Sub OpenFiles_LoadsTheChosenFile_AndCancelLeavesTheList()
        Click(Form1.ToolStripButton1, Data("a.mp3"))
        Dim row = Form1.DataGridView1.Rows.Cast(Of DataGridViewRow).Single()
        ' Cell 0 holds the file name, cells 2 and 3 the title and artist, and cell 8 the full
        ' path.
        Assert.Equal({"a.mp3", "Song A", "Alice", Data("a.mp3")}, {row.Cells(0).Value, row.Cells(2).Value, row.Cells(3).Value, row.Cells(8).Value})
        Assert.Equal("1 files", Form1.lbtotalfiles.Text)
        Assert.True(Form1.btnsave.Enabled And Form1.ToolStripButton4.Enabled And Not Form1.Panel3.Visible)
        ' With no file name given, the dialog is cancelled and the grid keeps its single row.
        Click(Form1.OpenFilesToolStripMenuItem)
        Assert.Equal(1, Form1.DataGridView1.Rows.Count)
    End Sub

    <Fact> Sub DropFiles_LoadsEach_AndSkipsWithAMessageAFileTagLibCannotOpen()
        File.WriteAllText(Data("notes.txt"), "not audio")
        Assert.Equal("", Drop("a.mp3", "b.flac"))
        Assert.Equal(2, Form1.DataGridView1.Rows.Count)
        ' notes.txt yields a message, and the other two files are still added, so duplicates make
        ' four rows.
        Assert.NotEmpty(Drop("notes.txt", "a.mp3", "b.flac"))
        Assert.Equal({"4 files", False}, {Form1.lbtotalfiles.Text, Form1.Panel2.Visible})
    End Sub

    <Fact> Sub SelectingARow_ShowsThatFilesTag()
        Drop("a.mp3", "b.flac")
        ' Setting CurrentCell raises SelectionChanged, which loads b.flac's tag.
        Form1.DataGridView1.CurrentCell = Form1.DataGridView1.Rows(1).Cells(0)
        Assert.Equal({Data("b.flac"), "b.flac", "SoundTag - b.flac", "Flac Audio", "8000 Hz", "1 channels"},
                     {Form1.Textbox1.Text, Form1.lbstatus1.Text, Form1.Text, Form1.lbstatus2.Text, Form1.lbstatus3.Text, Form1.lbstatus4.Text})
        Form1.DataGridView1.CurrentCell = Form1.DataGridView1.Rows(0).Cells(0)
        Assert.Equal({"Song A", "Alice"}, {Form1.txtTitle.Text, Form1.txtArtist.Text})
    End Sub

    <Fact> Sub SaveTag_WritesTheEditors_AndReportsAFailure()
        Drop("a.mp3")
        Form1.txtTitle.Text = "New"
        ' SplitList turns "X,Y " into X and Y, which come back joined as "X, Y".
        Form1.txtArtist.Text = "X,Y "
        Form1.txtTrack.Text = "3"
        ' An empty year becomes 0 through Val.
        Form1.txtYear.Text = ""
        Assert.StartsWith("Tag successfully saved", Click(Form1.btnsave))
        Dim tag = ReadTag("a.mp3"), row = Form1.DataGridView1.Rows(0)
        Assert.Equal({"New", "X, Y", "3", "0"}, {tag.Title, String.Join(", ", tag.Performers), CStr(tag.Track), CStr(tag.Year)})
        Assert.Equal({"New", "X, Y", "0"}, {row.Cells(2).Value, row.Cells(3).Value, row.Cells(5).Value})
        File.Delete(Data("a.mp3"))
        ' With the file deleted, TagLib fails inside WriteTag, so only the error text is shown.
        Assert.DoesNotContain("successfully", Click(Form1.SaveTagToolStripMenuItem))
    End Sub

    <Fact> Sub ClearTag_RemovesTheTag()
        Drop("a.mp3")
        Click(Form1.btnclear)
        Assert.Null(ReadTag("a.mp3").Title)
        Assert.Equal("", Form1.txtTitle.Text)
        Assert.Null(Form1.DataGridView1.Rows(0).Cells(2).Value)
    End Sub

    <Fact> Sub AddLyrics_SavesTheDialogsText()
        Drop("b.flac")
        Assert.StartsWith("Lyrics successfully added", Click(Form1.btnaddlyric, lyrics:="la la"))
        Assert.Equal("la la", ReadTag("b.flac").Lyrics)
    End Sub

    <Fact> Sub SearchLyrics_OpensTheBrowserOnAWebSearch()
        ' An xdg-open of the test's own that keeps the URL it was given.
        File.WriteAllText(Data("xdg-open"), "#!/bin/sh" & vbLf & "echo $1 > " & Data("url"))
        Process.Start("chmod", "+x " & Data("xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Drop("a.mp3")
        Click(Form1.ToolStripButton4)
        ' The browser process runs on its own, so this polls for up to 50 × 100 ms = 5 s.
        For i = 1 To 50
            If Not File.Exists(Data("url")) Then Threading.Thread.Sleep(100)
        Next
        Assert.Equal("https://www.google.com/search?q=Alice%20Song%20A%20lyrics", File.ReadAllText(Data("url")).Trim())
    End Sub

    <Fact> Sub AddArtwork_MakesTheImageTheFilesPicture()
        Drop("a.mp3", "b.flac")
        Form1.DataGridView1.CurrentCell = Form1.DataGridView1.Rows(1).Cells(0)
        Click(Form1.Button1, Data("art.png"))
        Assert.Equal("image/png", ReadTag("b.flac").Pictures.Single().MimeType)
        Assert.NotNull(Form1.PictureBox1.Image)
    End Sub

    <Fact> Sub RemoveArtwork_RemovesThePictures()
        Drop("a.mp3")
        ' The picture is added through the menu item, then removed with Button2.
        Click(Form1.AddChangeAlbumArtworkToolStripMenuItem, Data("art.png"))
        Click(Form1.Button2)
        Assert.Empty(ReadTag("a.mp3").Pictures)
        Assert.Null(Form1.PictureBox1.Image)
    End Sub

    <Fact> Sub RemoveSelectedFile_ShowsTheNextRow_ThenTheEmptyState()
        Drop("a.mp3", "b.flac")
        ' The first, current row is removed, which leaves b.flac shown.
        Click(Form1.ToolStripButton3)
        Assert.Equal({"1 files", Data("b.flac")}, {Form1.lbtotalfiles.Text, Form1.Textbox1.Text})
        Assert.True(File.Exists(Data("a.mp3")))
        Click(Form1.RemoveSelectedFileToolStripMenuItem)
        ' Removing the last row brings back the empty state and empty editors.
        Assert.Equal({"Ready", "<blank>", ""}, {Form1.lbstatus1.Text, Form1.Textbox1.Text, Form1.txtTitle.Text})
    End Sub

    <Fact> Sub ClearAllFiles_BringsBackTheEmptyState()
        Drop("a.mp3", "b.flac")
        Click(Form1.ClearAllFilesToolStripMenuItem)
        Assert.Equal(0, Form1.DataGridView1.Rows.Count)
        Assert.True(Form1.Panel3.Visible And Not Form1.btnsave.Enabled)
    End Sub
End Class
