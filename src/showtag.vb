Imports System.IO
Module showtag
    ''' <summary>
    ''' Empties the 11 tag editors and the artwork.
    ''' </summary>
    Sub clearFields()
        For Each editor As TextBox In {Form1.txtTitle, Form1.txtArtist, Form1.txtAlbum, Form1.txtComment, Form1.txtTrack, Form1.txtDisc,
                                      Form1.txtGenre, Form1.txtYear, Form1.txtAlbumArtist, Form1.txtCopyright, Form1.txtComposser}
            editor.Text = ""
        Next
        Form1.PictureBox1.Image = Nothing
    End Sub

    ''' <summary>
    ''' Shows the tag of the file szFileName in Form1: the 11 editors (lists joined with ", " as
    ''' in the grid), the first picture, the path, and the file's name and audio properties in
    ''' the status strip.
    ''' </summary>
    Sub loadtag(ByVal szFileName As String)
        Try
            Dim tagFile As TagLib.File = TagLib.File.Create(szFileName)
            With tagFile.Tag
                Form1.txtTitle.Text = .Title
                Form1.txtArtist.Text = String.Join(", ", .Performers)
                Form1.txtAlbum.Text = .Album
                Form1.txtComment.Text = .Comment
                Form1.txtTrack.Text = .Track
                Form1.txtDisc.Text = .Disc
                Form1.txtGenre.Text = String.Join(", ", .Genres)
                Form1.txtYear.Text = .Year
                Form1.txtAlbumArtist.Text = String.Join(", ", .AlbumArtists)
                Form1.txtCopyright.Text = .Copyright
                Form1.txtComposser.Text = String.Join(", ", .Composers)
                Form1.PictureBox1.Image = If(.Pictures.Length = 0, Nothing, Image.FromStream(New MemoryStream(.Pictures(0).Data.Data)))
            End With
            Form1.Textbox1.Text = szFileName
            Form1.lbstatus1.Text = Path.GetFileName(szFileName)
            Form1.lbstatus2.Text = tagFile.Properties.Description
            Form1.lbstatus3.Text = tagFile.Properties.AudioSampleRate & " Hz"
            Form1.lbstatus4.Text = tagFile.Properties.AudioChannels & " channels"
            Form1.lbstatus5.Text = tagFile.TagTypes.ToString()
            Form1.Text = "SoundTag - " & Form1.lbstatus1.Text
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Module
