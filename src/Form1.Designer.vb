<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New MenuStrip()
        Me.FileToolStripMenuItem = New ToolStripMenuItem()
        Me.OpenFilesToolStripMenuItem = New ToolStripMenuItem()
        Me.RemoveSelectedFileToolStripMenuItem = New ToolStripMenuItem()
        Me.ClearAllFilesToolStripMenuItem = New ToolStripMenuItem()
        Me.TagToolStripMenuItem = New ToolStripMenuItem()
        Me.SaveTagToolStripMenuItem = New ToolStripMenuItem()
        Me.ClearTagToolStripMenuItem = New ToolStripMenuItem()
        Me.AddLyricsToolStripMenuItem = New ToolStripMenuItem()
        Me.SearchLyricsToolStripMenuItem = New ToolStripMenuItem()
        Me.AddChangeAlbumArtworkToolStripMenuItem = New ToolStripMenuItem()
        Me.RemoveAlbumArtworkToolStripMenuItem = New ToolStripMenuItem()
        Me.ToolStrip1 = New ToolStrip()
        Me.ToolStripButton1 = New ToolStripButton()
        Me.ToolStripButton2 = New ToolStripButton()
        Me.ToolStripButton3 = New ToolStripButton()
        Me.ToolStripButton4 = New ToolStripButton()
        Me.StatusStrip1 = New StatusStrip()
        Me.lbstatus1 = New ToolStripStatusLabel()
        Me.lbstatus2 = New ToolStripStatusLabel()
        Me.lbstatus3 = New ToolStripStatusLabel()
        Me.lbstatus4 = New ToolStripStatusLabel()
        Me.lbstatus5 = New ToolStripStatusLabel()
        Me.lbtotalfiles = New ToolStripStatusLabel()
        Me.DataGridView1 = New DataGridView()
        Me.Panel3 = New Panel()
        Me.PictureBox2 = New PictureBox()
        Me.Label14 = New Label()
        Me.Panel2 = New Panel()
        Me.Label11 = New Label()
        Me.FlowLayoutPanel1 = New FlowLayoutPanel()
        Me.Label1 = New Label()
        Me.txtTitle = New TextBox()
        Me.Label2 = New Label()
        Me.txtArtist = New TextBox()
        Me.Label3 = New Label()
        Me.txtAlbum = New TextBox()
        Me.Label4 = New Label()
        Me.txtComment = New TextBox()
        Me.Label5 = New Label()
        Me.txtTrack = New TextBox()
        Me.Label6 = New Label()
        Me.txtDisc = New TextBox()
        Me.Label7 = New Label()
        Me.txtGenre = New TextBox()
        Me.Label8 = New Label()
        Me.txtYear = New TextBox()
        Me.Label9 = New Label()
        Me.txtAlbumArtist = New TextBox()
        Me.Label10 = New Label()
        Me.txtCopyright = New TextBox()
        Me.Label12 = New Label()
        Me.txtComposser = New TextBox()
        Me.PictureBox1 = New PictureBox()
        Me.Button1 = New Button()
        Me.Button2 = New Button()
        Me.btnsave = New Button()
        Me.btnclear = New Button()
        Me.btnaddlyric = New Button()
        Me.Textbox1 = New TextBox()
        Me.OpenFileDialog1 = New OpenFileDialog()
        Me.MenuStrip1.Items.AddRange(New ToolStripItem() {Me.FileToolStripMenuItem, Me.TagToolStripMenuItem})
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.OpenFilesToolStripMenuItem, Me.RemoveSelectedFileToolStripMenuItem, Me.ClearAllFilesToolStripMenuItem})
        Me.FileToolStripMenuItem.Text = "&File"
        Me.OpenFilesToolStripMenuItem.Text = "Open Files..."
        Me.RemoveSelectedFileToolStripMenuItem.Text = "Remove Selected File"
        Me.ClearAllFilesToolStripMenuItem.Text = "Clear All Files"
        Me.TagToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.SaveTagToolStripMenuItem, Me.ClearTagToolStripMenuItem, Me.AddLyricsToolStripMenuItem, Me.SearchLyricsToolStripMenuItem, Me.AddChangeAlbumArtworkToolStripMenuItem, Me.RemoveAlbumArtworkToolStripMenuItem})
        Me.TagToolStripMenuItem.Text = "&Tag"
        Me.SaveTagToolStripMenuItem.Text = "Save Tag"
        Me.ClearTagToolStripMenuItem.Text = "Clear Tag"
        Me.AddLyricsToolStripMenuItem.Text = "Add Lyrics"
        Me.SearchLyricsToolStripMenuItem.Text = "Search Lyrics"
        Me.AddChangeAlbumArtworkToolStripMenuItem.Text = "Add/Change Album Artwork"
        Me.RemoveAlbumArtworkToolStripMenuItem.Text = "Remove Album Artwork"
        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4})
        Me.ToolStripButton1.Text = "Open"
        Me.ToolStripButton2.Text = "Save Tag"
        Me.ToolStripButton3.Text = "Remove"
        Me.ToolStripButton4.Text = "Search Lyrics"
        Me.StatusStrip1.Items.AddRange(New ToolStripItem() {Me.lbstatus1, Me.lbstatus2, Me.lbstatus3, Me.lbstatus4, Me.lbstatus5, Me.lbtotalfiles})
        Me.DataGridView1.AllowDrop = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Columns.Add("FileName", "File Name")
        Me.DataGridView1.Columns.Add("Size", "Size")
        Me.DataGridView1.Columns.Add("Title", "Title")
        Me.DataGridView1.Columns.Add("Artist", "Artist")
        Me.DataGridView1.Columns.Add("Album", "Album")
        Me.DataGridView1.Columns.Add("Year", "Year")
        Me.DataGridView1.Columns.Add("Duration", "Duration")
        Me.DataGridView1.Columns.Add("Bitrate", "Bitrate")
        Me.DataGridView1.Columns.Add("Path", "Path")
        Me.DataGridView1.Dock = DockStyle.Fill
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.Panel3.AllowDrop = True
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Dock = DockStyle.Fill
        Me.PictureBox2.Dock = DockStyle.Top
        Me.Label14.Dock = DockStyle.Fill
        Me.Label14.Text = "Drop audio files here, or use File > Open Files..."
        Me.Label14.TextAlign = ContentAlignment.MiddleCenter
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Dock = DockStyle.Bottom
        Me.Panel2.Height = 24
        Me.Panel2.Visible = False
        Me.Label11.Dock = DockStyle.Fill
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.AddRange(New Control() {Me.Label1, Me.txtTitle, Me.Label2, Me.txtArtist, Me.Label3, Me.txtAlbum, Me.Label4, Me.txtComment, Me.Label5, Me.txtTrack, Me.Label6, Me.txtDisc, Me.Label7, Me.txtGenre, Me.Label8, Me.txtYear, Me.Label9, Me.txtAlbumArtist, Me.Label10, Me.txtCopyright, Me.Label12, Me.txtComposser, Me.PictureBox1, Me.Button1, Me.Button2, Me.btnsave, Me.btnclear, Me.btnaddlyric, Me.Textbox1})
        Me.FlowLayoutPanel1.Dock = DockStyle.Right
        Me.FlowLayoutPanel1.Width = 330
        Me.Label1.Text = "Title"
        Me.txtTitle.Width = 200
        Me.Label2.Text = "Artist"
        Me.txtArtist.Width = 200
        Me.Label3.Text = "Album"
        Me.txtAlbum.Width = 200
        Me.Label4.Text = "Comment"
        Me.txtComment.Width = 200
        Me.Label5.Text = "Track"
        Me.txtTrack.Width = 200
        Me.Label6.Text = "Disc"
        Me.txtDisc.Width = 200
        Me.Label7.Text = "Genre"
        Me.txtGenre.Width = 200
        Me.Label8.Text = "Year"
        Me.txtYear.Width = 200
        Me.Label9.Text = "Album Artist"
        Me.txtAlbumArtist.Width = 200
        Me.Label10.Text = "Copyright"
        Me.txtCopyright.Width = 200
        Me.Label12.Text = "Composer"
        Me.txtComposser.Width = 200
        Me.PictureBox1.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox1.Size = New Size(150, 150)
        Me.PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        Me.Button1.AutoSize = True
        Me.Button1.Text = "Add/Change Artwork"
        Me.Button2.AutoSize = True
        Me.Button2.Text = "Remove Artwork"
        Me.btnsave.Text = "Save Tag"
        Me.btnclear.Text = "Clear Tag"
        Me.btnaddlyric.Text = "Add Lyrics"
        Me.Textbox1.ReadOnly = True
        Me.Textbox1.Width = 306
        Me.ClientSize = New Size(1000, 600)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Text = "SoundTag"
    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFilesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveSelectedFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearAllFilesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TagToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveTagToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearTagToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddLyricsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SearchLyricsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddChangeAlbumArtworkToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveAlbumArtworkToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lbstatus1 As ToolStripStatusLabel
    Friend WithEvents lbstatus2 As ToolStripStatusLabel
    Friend WithEvents lbstatus3 As ToolStripStatusLabel
    Friend WithEvents lbstatus4 As ToolStripStatusLabel
    Friend WithEvents lbstatus5 As ToolStripStatusLabel
    Friend WithEvents lbtotalfiles As ToolStripStatusLabel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtTitle As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtArtist As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtAlbum As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtComment As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTrack As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtDisc As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtGenre As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtYear As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtAlbumArtist As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtCopyright As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtComposser As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents btnsave As Button
    Friend WithEvents btnclear As Button
    Friend WithEvents btnaddlyric As Button
    Friend WithEvents Textbox1 As TextBox
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
End Class
