''' <summary>
''' Loads the lyrics tag of the file whose path is in Form1.Textbox1 into TextBox1, and Button1
''' writes the edited text back to that same path and saves it. A failed read or write is only
''' reported in a message box, and after a failed save the window stays open. Labels 2 and 3 follow
''' the text's length and line count.
''' </summary>
Public Class addlyric
    Private Sub addlyric_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Add Lyrics to [" & Form1.lbstatus1.Text & "]"
        ' TextBox1 is still empty here, but the lyric assignment below fires TextChanged, which
        ' refreshes both labels.
        Label2.Text = "Lenght : " & vbNewLine & TextBox1.TextLength
        Label3.Text = "Lines : " & vbNewLine & TextBox1.Lines.Length
        Try
            Dim tagFile As TagLib.File = TagLib.File.Create(Form1.Textbox1.Text)

            Dim Lyric As String = tagFile.Tag.Lyrics
            TextBox1.Text = Lyric
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.ActiveControl = Nothing
        Try

            Dim FilePath As String = Form1.Textbox1.Text
            Dim Lyric As String = TextBox1.Text

            Dim tagFile = TagLib.File.Create(FilePath)

            tagFile.Tag.Lyrics = Lyric
            tagFile.Save()
            MsgBox("Lyrics successfully added to <" & Form1.lbstatus1.Text & ">", MsgBoxStyle.Information, "Done!")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Label2.Text = "Lenght : " & vbNewLine & TextBox1.TextLength
        Label3.Text = "Lines : " & vbNewLine & TextBox1.Lines.Length
    End Sub
End Class
