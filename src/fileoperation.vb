' Loads audio and video files into Form1's grid and keeps the form's controls in step with whether
' the grid holds any rows. openfiledrag takes paths from a drop, or from the open dialog when it
' is given none, and openfile does the same for the dialog only. Both read each file's tags and
' properties with TagLib, format size, duration and bitrate through the private helpers, and add
' one row per file. Both then call cekdata and Form1.UpdateItemCount. cekdata reads only the row
' count, so it must run after rows are added or removed to switch the editor on or off.
Imports System.IO
Module fileoperation
    ''' <summary>
    ''' Switches the editor between its empty state and its loaded state from the grid's row count
    ''' alone. With no rows it shows the placeholder panel, disables the tag fields, buttons and
    ''' file menu items, resets the title and status labels, and has showtag.clearFields empty the
    ''' fields. With rows it enables those same controls again, but leaves the title and status text
    ''' as they were.
    ''' </summary>
    Sub cekdata()
        If Form1.DataGridView1.Rows.Count = 0 Then
            Form1.Panel3.Visible = True
            Form1.PictureBox2.Visible = True
            Form1.Label14.Visible = True
            Form1.ToolStripButton2.Enabled = False
            Form1.ToolStripButton3.Enabled = False
            Form1.txtTitle.Enabled = False
            Form1.txtArtist.Enabled = False
            Form1.txtAlbum.Enabled = False
            Form1.txtComment.Enabled = False
            Form1.txtTrack.Enabled = False
            Form1.txtDisc.Enabled = False
            Form1.txtGenre.Enabled = False
            Form1.txtYear.Enabled = False
            Form1.txtAlbumArtist.Enabled = False
            Form1.txtCopyright.Enabled = False
            Form1.txtComposser.Enabled = False
            Form1.btnsave.Enabled = False
            Form1.btnclear.Enabled = False
            Form1.btnaddlyric.Enabled = False
            Form1.SaveTagToolStripMenuItem.Enabled = False
            Form1.ClearTagToolStripMenuItem.Enabled = False
            Form1.AddLyricsToolStripMenuItem.Enabled = False
            Form1.AddChangeAlbumArtworkToolStripMenuItem.Enabled = False
            Form1.RemoveAlbumArtworkToolStripMenuItem.Enabled = False
            Form1.RemoveSelectedFileToolStripMenuItem.Enabled = False
            Form1.ClearAllFilesToolStripMenuItem.Enabled = False
            Form1.Button1.Enabled = False
            Form1.Button2.Enabled = False
            Form1.Text = "SoundTag"
            Form1.lbstatus1.Text = "Ready"
            Form1.lbstatus2.Text = ""
            Form1.lbstatus3.Text = ""
            Form1.lbstatus4.Text = ""
            Form1.lbstatus5.Text = ""
            Form1.Textbox1.Text = "<blank>"
            Form1.SearchLyricsToolStripMenuItem.Enabled = False
            Form1.ToolStripButton4.Enabled = False
            Form1.lbtotalfiles.Visible = False
            showtag.clearFields()
        Else
            Form1.Panel3.Visible = False
            Form1.PictureBox2.Visible = False
            Form1.Label14.Visible = False
            Form1.ToolStripButton2.Enabled = True
            Form1.ToolStripButton3.Enabled = True
            Form1.txtTitle.Enabled = True
            Form1.txtArtist.Enabled = True
            Form1.txtAlbum.Enabled = True
            Form1.txtComment.Enabled = True
            Form1.txtTrack.Enabled = True
            Form1.txtDisc.Enabled = True
            Form1.txtGenre.Enabled = True
            Form1.txtYear.Enabled = True
            Form1.txtAlbumArtist.Enabled = True
            Form1.txtCopyright.Enabled = True
            Form1.txtComposser.Enabled = True
            Form1.btnsave.Enabled = True
            Form1.btnclear.Enabled = True
            Form1.btnaddlyric.Enabled = True
            Form1.SaveTagToolStripMenuItem.Enabled = True
            Form1.ClearTagToolStripMenuItem.Enabled = True
            Form1.AddLyricsToolStripMenuItem.Enabled = True
            Form1.AddChangeAlbumArtworkToolStripMenuItem.Enabled = True
            Form1.RemoveAlbumArtworkToolStripMenuItem.Enabled = True
            Form1.RemoveSelectedFileToolStripMenuItem.Enabled = True
            Form1.ClearAllFilesToolStripMenuItem.Enabled = True
            Form1.Button1.Enabled = True
            Form1.Button2.Enabled = True
            Form1.SearchLyricsToolStripMenuItem.Enabled = True
            Form1.ToolStripButton4.Enabled = True
            Form1.lbtotalfiles.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Passing Nothing, the default, shows the multi-select open dialog instead, and a cancelled
    ''' dialog returns before any control is touched.
    ''' </summary>
    Public Sub openfiledrag(Optional ByVal draggedFiles As String() = Nothing)
        Dim filesToProcess As String()

        If draggedFiles Is Nothing Then
            Form1.OpenFileDialog1.FileName = ""
            Form1.OpenFileDialog1.Filter = "Audio Files|*.mp3;*.flac;*.ogg;*.opus;*.aac;*.m4a;*.wma;*.ape;*.wv;*.wav;*.aiff|" &
                               "Video Files|*.mp4;*.avi;*.asf;*.mkv"
            Form1.OpenFileDialog1.FilterIndex = 1
            Form1.OpenFileDialog1.Multiselect = True

            If Form1.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                filesToProcess = Form1.OpenFileDialog1.FileNames
            Else
                Return
            End If
        Else
            filesToProcess = draggedFiles
        End If

        ' Each file has its own Try, so a file TagLib cannot open is reported and the rest
        ' still load; then Panel2 is hidden and cekdata runs as after a clean load.
        Dim total As Integer = filesToProcess.Length
        ' idx counts attempted files, not successful ones, because it rises before TagLib opens
        ' the file: with three files of which one fails, the label still reaches "3 files loaded".
        Dim idx As Integer = 0

        For Each szFileName As String In filesToProcess
            Try
                idx += 1
                ' The placeholder is hidden and the progress panel shown on every pass. If every
                ' file fails and the grid stays empty, cekdata at the end shows the placeholder
                ' again.
                Form1.Panel3.Visible = False
                Form1.PictureBox2.Visible = False
                Form1.Label14.Visible = False
                Form1.Panel2.Visible = True

                Form1.Label11.Text = $"{idx} files loaded"
                ' Refresh repaints the label at once, since the loop runs on the UI thread and
                ' would otherwise show only the final text.
                Form1.Label11.Refresh()

                Dim tagFile As TagLib.File = TagLib.File.Create(szFileName)
                Dim fileInfo As New FileInfo(szFileName)

                Dim FileName As String = fileInfo.Name
                Dim FileSize As String = FormatFileSize(fileInfo.Length)
                Dim FileTitle As String = tagFile.Tag.Title
                ' Several performers become one cell, as "A, B", and an empty list gives an empty
                ' string.
                Dim FileArtist As String = String.Join(", ", tagFile.Tag.Performers)
                Dim FileAlbum As String = tagFile.Tag.Album
                ' Year is numeric in TagLib, so a file with no year shows "0" rather than a blank.
                Dim FileYear As String = tagFile.Tag.Year.ToString()
                Dim FileDuration As String = FormatDuration(tagFile.Properties.Duration)
                Dim FileBitrate As String = FormatBitrate(tagFile.Properties.AudioBitrate)

                ' Values are positional and must follow the grid's column order. The full path
                ' goes last, apart from the bare name in the first column.
                Form1.DataGridView1.Rows.Add(
                    FileName,
                    FileSize,
                    FileTitle,
                    FileArtist,
                    FileAlbum,
                    FileYear,
                    FileDuration,
                    FileBitrate,
                    szFileName
                )
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Next

        ' total is the number of paths given, so files that failed are included in this count.
        Form1.Label11.Text = $"All files loaded ({total} files)"
        Form1.Panel2.Visible = False
        Form1.UpdateItemCount()
        fileoperation.cekdata()
    End Sub

    ''' <summary>
    ''' Uses the same per-file loading as the dialog branch of openfiledrag, but calls cekdata
    ''' before UpdateItemCount rather than after, and does nothing when the dialog is cancelled.
    ''' </summary>
    Sub openfile()
        Form1.OpenFileDialog1.FileName = ""
        Form1.OpenFileDialog1.Filter = "Audio Files|*.mp3;*.flac;*.ogg;*.opus;*.aac;*.m4a;*.wma;*.ape;*.wv;*.wav;*.aiff|" &
                       "Video Files|*.mp4;*.avi;*.asf;*.mkv"
        Form1.OpenFileDialog1.FilterIndex = 1
        Form1.OpenFileDialog1.Multiselect = True
        If Form1.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim total = Form1.OpenFileDialog1.FileNames.Length

            Dim index = 0
            For Each szFileName As String In Form1.OpenFileDialog1.FileNames

                Try
                    index = index + 1
                    Form1.Panel3.Visible = False
                    Form1.PictureBox2.Visible = False
                    Form1.Label14.Visible = False
                    Form1.Panel2.Visible = True

                    Form1.Label11.Text = $"{index} files loaded"
                    Form1.Label11.Refresh() ' Force refresh the label

                    Dim tagFile As TagLib.File = TagLib.File.Create(szFileName)
                    Dim fileInfo = New FileInfo(szFileName)

                    Dim FileName As String = fileInfo.Name
                    Dim FileSize As String = FormatFileSize(fileInfo.Length)
                    Dim FileTitle As String = tagFile.Tag.Title
                    Dim FileArtist As String = String.Join(", ", tagFile.Tag.Performers)
                    Dim FileAlbum As String = tagFile.Tag.Album
                    Dim FileYear As String = tagFile.Tag.Year.ToString()
                    Dim FileDuration As String = FormatDuration(tagFile.Properties.Duration)
                    Dim FileBitrate As String = FormatBitrate(tagFile.Properties.AudioBitrate)

                    With Form1.DataGridView1
                        .Rows.Add(FileName, FileSize, FileTitle, FileArtist, FileAlbum, FileYear, FileDuration, FileBitrate, szFileName)
                    End With
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
            Form1.Label11.Text = $"All files loaded ({total} files)"
            Form1.Panel2.Visible = False
            cekdata()
            Form1.UpdateItemCount()

        End If
    End Sub

    ''' <summary>
    ''' Appends the unit to the number unchanged: 320 gives "320 Kbps", and 0 gives "0 Kbps".
    ''' </summary>
    Private Function FormatBitrate(bitrate As Integer) As String
        Return bitrate & " Kbps"
    End Function

    ''' <summary>
    ''' Whole minutes, hours included, and seconds, each padded to two digits: 3 min 7 s gives
    ''' "03:07", and 1 h 5 min gives "65:00".
    ''' </summary>
    Private Function FormatDuration(duration As TimeSpan) As String
        Return String.Format("{0:D2}:{1:D2}", CInt(Math.Floor(duration.TotalMinutes)), duration.Seconds)
    End Function

    ''' <summary>
    ''' Picks the largest binary unit the size reaches, using thresholds of 1024, 1024² and 1024³
    ''' bytes, and divides as a Double.
    ''' </summary>
    Private Function FormatFileSize(ByVal bytes As Long) As String
        If bytes >= 1073741824 Then ' GB
            ' The ##.## pattern keeps up to two decimals and drops trailing zeros: 1,610,612,736
            ' bytes divides to 1.5 and prints "1.5 GB", while exactly 1,073,741,824 prints "1 GB".
            Return String.Format("{0:##.##} GB", bytes / 1073741824)
        ElseIf bytes >= 1048576 Then ' MB
            Return String.Format("{0:##.##} MB", bytes / 1048576)
        ElseIf bytes >= 1024 Then ' KB
            Return String.Format("{0:##.##} KB", bytes / 1024)
        Else
            ' Below 1024 the raw byte count is printed with no decimals, so an empty file shows "0
            ' B".
            Return String.Format("{0} B", bytes)
        End If
    End Function
End Module
