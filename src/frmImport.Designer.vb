Option Strict On
Option Explicit On 

Partial Public Class frmImport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlInOut As System.Windows.Forms.Panel
    Friend WithEvents cbxInOut_Image As System.Windows.Forms.CheckBox
    Friend WithEvents btnInOut_Act As System.Windows.Forms.Button
    Friend WithEvents btnInOut_File As System.Windows.Forms.Button
    Friend WithEvents txtInOut_Path As System.Windows.Forms.TextBox
    Friend WithEvents btnInOut_Test As System.Windows.Forms.Button
    Friend WithEvents cboInOut_Seperator As System.Windows.Forms.ComboBox
    Friend WithEvents cbxInOut_Remarks As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Search As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Rate As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Category As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Type As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Title As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents pbxInOut_Import As System.Windows.Forms.PictureBox
    Friend WithEvents cbxInOut_Music As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Lyrics As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Studio As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Released As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_PlayTime As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_TrackNo As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Album As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Producer As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Artist As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImport))
        Me.pnlInOut = New System.Windows.Forms.Panel
        Me.cbxInOut_Image = New System.Windows.Forms.CheckBox
        Me.btnInOut_Act = New System.Windows.Forms.Button
        Me.btnInOut_File = New System.Windows.Forms.Button
        Me.txtInOut_Path = New System.Windows.Forms.TextBox
        Me.btnInOut_Test = New System.Windows.Forms.Button
        Me.cboInOut_Seperator = New System.Windows.Forms.ComboBox
        Me.cbxInOut_Remarks = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Search = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Music = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Lyrics = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Studio = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Released = New System.Windows.Forms.CheckBox
        Me.cbxInOut_PlayTime = New System.Windows.Forms.CheckBox
        Me.cbxInOut_TrackNo = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Album = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Rate = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Category = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Type = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Producer = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Artist = New System.Windows.Forms.CheckBox
        Me.cbxInOut_Title = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.pbxInOut_Import = New System.Windows.Forms.PictureBox
        Me.pnlInOut.BackColor = System.Drawing.Color.FromArgb(CType(244, Byte), CType(204, Byte), CType(113, Byte))
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Image)
        Me.pnlInOut.Controls.Add(Me.btnInOut_Act)
        Me.pnlInOut.Controls.Add(Me.btnInOut_File)
        Me.pnlInOut.Controls.Add(Me.txtInOut_Path)
        Me.pnlInOut.Controls.Add(Me.btnInOut_Test)
        Me.pnlInOut.Controls.Add(Me.cboInOut_Seperator)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Remarks)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Search)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Music)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Lyrics)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Studio)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Released)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_PlayTime)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_TrackNo)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Album)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Rate)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Category)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Type)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Producer)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Artist)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Title)
        Me.pnlInOut.Controls.Add(Me.Label18)
        Me.pnlInOut.Controls.Add(Me.pbxInOut_Import)
        Me.pnlInOut.Size = New System.Drawing.Size(256, 297)
        '
        'cbxInOut_Image
        '
        Me.cbxInOut_Image.Checked = True
        Me.cbxInOut_Image.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Image.Location = New System.Drawing.Point(128, 135)
        Me.cbxInOut_Image.Size = New System.Drawing.Size(56, 20)
        Me.cbxInOut_Image.Text = "Image"
        '
        'btnInOut_Act
        '
        Me.btnInOut_Act.Location = New System.Drawing.Point(177, 220)
        Me.btnInOut_Act.Size = New System.Drawing.Size(50, 20)
        Me.btnInOut_Act.Text = "Import"
        '
        'btnInOut_File
        '
        Me.btnInOut_File.Location = New System.Drawing.Point(160, 32)
        Me.btnInOut_File.Text = "Open File"
        '
        'txtInOut_Path
        '
        Me.txtInOut_Path.Location = New System.Drawing.Point(16, 8)
        Me.txtInOut_Path.ReadOnly = True
        Me.txtInOut_Path.Size = New System.Drawing.Size(216, 20)
        Me.txtInOut_Path.Text = ""
        '
        'btnInOut_Test
        '
        Me.btnInOut_Test.Location = New System.Drawing.Point(128, 220)
        Me.btnInOut_Test.Size = New System.Drawing.Size(50, 20)
        Me.btnInOut_Test.Text = "Test"
        '
        'cboInOut_Seperator
        '
        Me.cboInOut_Seperator.Items.Add(",")
        Me.cboInOut_Seperator.Items.Add("#")
        Me.cboInOut_Seperator.Items.Add("~")
        Me.cboInOut_Seperator.Items.Add("|")
        Me.cboInOut_Seperator.Location = New System.Drawing.Point(128, 197)
        Me.cboInOut_Seperator.Size = New System.Drawing.Size(100, 21)
        '
        'cbxInOut_Remarks
        '
        Me.cbxInOut_Remarks.Checked = True
        Me.cbxInOut_Remarks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Remarks.Location = New System.Drawing.Point(128, 114)
        Me.cbxInOut_Remarks.Size = New System.Drawing.Size(72, 20)
        Me.cbxInOut_Remarks.Text = "Remarks"
        '
        'cbxInOut_Search
        '
        Me.cbxInOut_Search.Checked = True
        Me.cbxInOut_Search.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Search.Location = New System.Drawing.Point(128, 94)
        Me.cbxInOut_Search.Size = New System.Drawing.Size(56, 20)
        Me.cbxInOut_Search.Text = "Search"
        '
        'cbxInOut_Music
        '
        Me.cbxInOut_Music.Checked = True
        Me.cbxInOut_Music.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Music.Location = New System.Drawing.Point(128, 75)
        Me.cbxInOut_Music.Size = New System.Drawing.Size(72, 20)
        Me.cbxInOut_Music.Text = "Music By"
        '
        'cbxInOut_Lyrics
        '
        Me.cbxInOut_Lyrics.Checked = True
        Me.cbxInOut_Lyrics.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Lyrics.Location = New System.Drawing.Point(128, 55)
        Me.cbxInOut_Lyrics.Size = New System.Drawing.Size(72, 20)
        Me.cbxInOut_Lyrics.Text = "Lyrics By"
        '
        'cbxInOut_Studio
        '
        Me.cbxInOut_Studio.Checked = True
        Me.cbxInOut_Studio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Studio.Location = New System.Drawing.Point(16, 208)
        Me.cbxInOut_Studio.Size = New System.Drawing.Size(56, 20)
        Me.cbxInOut_Studio.Text = "Studio"
        '
        'cbxInOut_Released
        '
        Me.cbxInOut_Released.Checked = True
        Me.cbxInOut_Released.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Released.Location = New System.Drawing.Point(16, 190)
        Me.cbxInOut_Released.Size = New System.Drawing.Size(88, 20)
        Me.cbxInOut_Released.Text = "Released"
        '
        'cbxInOut_PlayTime
        '
        Me.cbxInOut_PlayTime.Checked = True
        Me.cbxInOut_PlayTime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_PlayTime.Location = New System.Drawing.Point(16, 173)
        Me.cbxInOut_PlayTime.Size = New System.Drawing.Size(80, 20)
        Me.cbxInOut_PlayTime.Text = "Play Time"
        '
        'cbxInOut_TrackNo
        '
        Me.cbxInOut_TrackNo.Checked = True
        Me.cbxInOut_TrackNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_TrackNo.Location = New System.Drawing.Point(16, 156)
        Me.cbxInOut_TrackNo.Size = New System.Drawing.Size(70, 20)
        Me.cbxInOut_TrackNo.Text = "Track No"
        '
        'cbxInOut_Album
        '
        Me.cbxInOut_Album.Checked = True
        Me.cbxInOut_Album.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Album.Location = New System.Drawing.Point(16, 86)
        Me.cbxInOut_Album.Size = New System.Drawing.Size(70, 20)
        Me.cbxInOut_Album.Text = "Album"
        '
        'cbxInOut_Rate
        '
        Me.cbxInOut_Rate.Checked = True
        Me.cbxInOut_Rate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Rate.Location = New System.Drawing.Point(16, 121)
        Me.cbxInOut_Rate.Size = New System.Drawing.Size(56, 20)
        Me.cbxInOut_Rate.Text = "Rating"
        '
        'cbxInOut_Category
        '
        Me.cbxInOut_Category.Checked = True
        Me.cbxInOut_Category.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Category.Location = New System.Drawing.Point(16, 104)
        Me.cbxInOut_Category.Size = New System.Drawing.Size(70, 20)
        Me.cbxInOut_Category.Text = "Category"
        '
        'cbxInOut_Type
        '
        Me.cbxInOut_Type.Checked = True
        Me.cbxInOut_Type.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Type.Location = New System.Drawing.Point(16, 139)
        Me.cbxInOut_Type.Size = New System.Drawing.Size(48, 20)
        Me.cbxInOut_Type.Text = "Type"
        '
        'cbxInOut_Producer
        '
        Me.cbxInOut_Producer.Checked = True
        Me.cbxInOut_Producer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Producer.Location = New System.Drawing.Point(16, 68)
        Me.cbxInOut_Producer.Size = New System.Drawing.Size(70, 20)
        Me.cbxInOut_Producer.Text = "Producer"
        '
        'cbxInOut_Artist
        '
        Me.cbxInOut_Artist.Checked = True
        Me.cbxInOut_Artist.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Artist.Location = New System.Drawing.Point(16, 51)
        Me.cbxInOut_Artist.Size = New System.Drawing.Size(64, 20)
        Me.cbxInOut_Artist.Text = "Artist"
        '
        'cbxInOut_Title
        '
        Me.cbxInOut_Title.Checked = True
        Me.cbxInOut_Title.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Title.Enabled = False
        Me.cbxInOut_Title.Location = New System.Drawing.Point(16, 34)
        Me.cbxInOut_Title.Size = New System.Drawing.Size(48, 20)
        Me.cbxInOut_Title.Text = "Title"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(128, 181)
        Me.Label18.Text = "File Seperator"
        '
        'pbxInOut_Import
        '
        Me.pbxInOut_Import.Image = CType(resources.GetObject("pbxInOut_Import.Image"), System.Drawing.Image)
        Me.pbxInOut_Import.Location = New System.Drawing.Point(0, 249)
        Me.pbxInOut_Import.Size = New System.Drawing.Size(240, 44)
        '
        'frmImport
        '
        Me.ClientSize = New System.Drawing.Size(240, 279)
        Me.Controls.Add(Me.pnlInOut)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Selnorex Music"

    End Sub

#End Region

End Class
