''' <summary>
''' Keeps a grid of audio files whose last cell (index 8) holds the full path, and shows and edits
''' the tag of the selected one. Selecting a row calls showtag.loadtag, which fills the editors and
''' puts the path in Textbox1. Every tag change then goes through WriteTag, which reopens the file
''' named in Textbox1, saves the change and refreshes that row and the editors. So a row must be
''' shown before any write. Removing rows recounts them and calls fileoperation.cekdata again.
''' </summary>
Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With an empty grid, the tests expect this call to leave the empty state: "Ready" and
        ' "<blank>" in the status, Panel3 visible and saving disabled.
        fileoperation.cekdata()
    End Sub

    Sub UpdateItemCount()
        ' The count is joined as it stands, so one row reads "1 files".
        lbtotalfiles.Text = DataGridView1.Rows.Count & " files"
    End Sub

    Private Sub OpenFiles_Click(sender As Object, e As EventArgs) Handles OpenFilesToolStripMenuItem.Click, ToolStripButton1.Click
        ' Called with no list, this opens the file dialog; the tests show that cancelling it
        ' leaves the grid unchanged.
        fileoperation.openfiledrag()
    End Sub

    Private Sub Files_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView1.DragEnter, Panel3.DragEnter
        ' Only file drops get the Copy effect; any other data keeps the default effect, so the
        ' drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub Files_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView1.DragDrop, Panel3.DragDrop
        ' GetData returns the dropped paths as an Object, and they are handed on unchanged.
        fileoperation.openfiledrag(e.Data.GetData(DataFormats.FileDrop))
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged, DataGridView1.CellValueChanged
        ' The full path stands in the last cell of the row. Under Mono a new row is selected
        ' before its values are set, so the path may arrive only with a later value change.
        Dim row = DataGridView1.CurrentRow
        ' The check against Textbox1 skips a reload when the shown file is selected again, for
        ' example when WriteTag's own cell updates raise CellValueChanged.
        If row IsNot Nothing AndAlso row.Cells(8).Value IsNot Nothing AndAlso row.Cells(8).Value <> Textbox1.Text Then showtag.loadtag(row.Cells(8).Value)
    End Sub

    ''' <summary>
    ''' Opens the file shown in Textbox1, lets change edit it, saves it, then shows the file
    ''' again in the editors and in its grid row. Errors are reported as addlyric does.
    ''' </summary>
    Private Function WriteTag(change As Action(Of TagLib.File)) As Boolean
        Try
            ' Any failure from here on, including a conversion error inside change, is caught
            ' below.
            Dim tagFile = TagLib.File.Create(Textbox1.Text)
            change(tagFile)
            tagFile.Save()
            ' Only cells 2 to 5 are refreshed. A missing year shows as "0", and a title removed by
            ' ClearTag leaves cell 2 as Nothing.
            With DataGridView1.CurrentRow
                .Cells(2).Value = tagFile.Tag.Title
                .Cells(3).Value = String.Join(", ", tagFile.Tag.Performers)
                .Cells(4).Value = tagFile.Tag.Album
                .Cells(5).Value = tagFile.Tag.Year.ToString()
            End With
            ' The file is reloaded so the editors show what it now holds, such as trimmed lists
            ' and "0" for an empty year.
            showtag.loadtag(Textbox1.Text)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            ' False tells the caller that nothing was saved, so no success message follows.
            Return False
        End Try
    End Function

    ' Lists are typed with commas, as the grid joins the performers with ", ".
    Private Function SplitList(text As String) As String()
        ' For example, "X,Y " gives {"X", "Y"} and "" gives an empty array.
        Return text.Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToArray()
    End Function

    Private Sub SaveTag_Click(sender As Object, e As EventArgs) Handles btnsave.Click, SaveTagToolStripMenuItem.Click, ToolStripButton2.Click
        Me.ActiveControl = Nothing
        If WriteTag(Sub(tagFile)
                        With tagFile.Tag
                            .Title = txtTitle.Text
                            .Performers = SplitList(txtArtist.Text)
                            .Album = txtAlbum.Text
                            .Comment = txtComment.Text
                            ' Val reads only the leading number: "3" gives 3 and "" gives 0.
                            .Track = Val(txtTrack.Text)
                            .Disc = Val(txtDisc.Text)
                            .Genres = SplitList(txtGenre.Text)
                            .Year = Val(txtYear.Text)
                            .AlbumArtists = SplitList(txtAlbumArtist.Text)
                            .Copyright = txtCopyright.Text
                            .Composers = SplitList(txtComposser.Text)
                        End With
                    End Sub) Then
            ' lbstatus1 has just been set to the file name by the reload inside WriteTag.
            MsgBox("Tag successfully saved to <" & lbstatus1.Text & ">", MsgBoxStyle.Information, "Done!")
        End If
    End Sub

    Private Sub ClearTag_Click(sender As Object, e As EventArgs) Handles btnclear.Click, ClearTagToolStripMenuItem.Click
        ' After this the title reads back as Nothing, so grid cell 2 becomes Nothing.
        WriteTag(Sub(tagFile) tagFile.RemoveTags(TagLib.TagTypes.AllTags))
    End Sub

    Private Sub AddLyrics_Click(sender As Object, e As EventArgs) Handles btnaddlyric.Click, AddLyricsToolStripMenuItem.Click
        addlyric.ShowDialog()
    End Sub

    Private Sub SearchLyrics_Click(sender As Object, e As EventArgs) Handles SearchLyricsToolStripMenuItem.Click, ToolStripButton4.Click
        ' Spaces are escaped as %20. Artist "Alice" and title "Song A" give
        ' q=Alice%20Song%20A%20lyrics.
        Dim url = "https://www.google.com/search?q=" & Uri.EscapeDataString(txtArtist.Text & " " & txtTitle.Text & " lyrics")
        ' Mono finds xdg-open for a URL but does not run it, so there the browser is started
        ' through xdg-open by name.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", url) Else Process.Start(url)
    End Sub

    Private Sub AddArtwork_Click(sender As Object, e As EventArgs) Handles Button1.Click, AddChangeAlbumArtworkToolStripMenuItem.Click
        ' The name is reset so an earlier choice does not prefill the dialog.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Images|*.jpg;*.jpeg;*.png;*.bmp"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' All existing pictures are replaced by the single chosen image.
            WriteTag(Sub(tagFile) tagFile.Tag.Pictures = {New TagLib.Picture(OpenFileDialog1.FileName)})
        End If
    End Sub

    Private Sub RemoveArtwork_Click(sender As Object, e As EventArgs) Handles Button2.Click, RemoveAlbumArtworkToolStripMenuItem.Click
        ' An empty array rather than Nothing, so loadtag then finds no pictures and clears the
        ' image.
        WriteTag(Sub(tagFile) tagFile.Tag.Pictures = New TagLib.IPicture() {})
    End Sub

    Private Sub RemoveSelectedFile_Click(sender As Object, e As EventArgs) Handles RemoveSelectedFileToolStripMenuItem.Click, ToolStripButton3.Click
        ' Only the row is removed; the file stays on disk.
        DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        UpdateItemCount()
        ' Once the first of two rows is gone, the tests expect the next file to be shown. After
        ' the last row, the empty state returns.
        fileoperation.cekdata()
    End Sub

    Private Sub ClearAllFiles_Click(sender As Object, e As EventArgs) Handles ClearAllFilesToolStripMenuItem.Click
        DataGridView1.Rows.Clear()
        UpdateItemCount()
        fileoperation.cekdata()
    End Sub
End Class
