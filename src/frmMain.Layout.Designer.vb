Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.mmuMain = New System.Windows.Forms.MainMenu
        Me.mitFile = New System.Windows.Forms.MenuItem
        Me.mitAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mitDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mitImport = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mitExit = New System.Windows.Forms.MenuItem
        Me.mitAction = New System.Windows.Forms.MenuItem
        Me.mitView = New System.Windows.Forms.MenuItem
        Me.mitEnquire = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mitSearch = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mitPost = New System.Windows.Forms.MenuItem
        Me.mitMaint = New System.Windows.Forms.MenuItem
        Me.tbrMain = New System.Windows.Forms.ToolBar
        Me.tbbSearch = New System.Windows.Forms.ToolBarButton
        Me.tbbEnquire = New System.Windows.Forms.ToolBarButton
        Me.tbbView = New System.Windows.Forms.ToolBarButton
        Me.tbbPost = New System.Windows.Forms.ToolBarButton
        Me.tbbMaint = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.pnlView = New System.Windows.Forms.Panel
        Me.btnView_Export = New System.Windows.Forms.Button
        Me.btnView_End = New System.Windows.Forms.Button
        Me.btnView_Next = New System.Windows.Forms.Button
        Me.btnView_prior = New System.Windows.Forms.Button
        Me.btnView_Start = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.pnlEnquire = New System.Windows.Forms.Panel
        Me.btnEnquire_Export = New System.Windows.Forms.Button
        Me.btnEnquire_Refresh = New System.Windows.Forms.Button
        Me.btnEnquire_Type = New System.Windows.Forms.Button
        Me.dgdEnquire = New System.Windows.Forms.DataGrid
        Me.cboEnquire_Type = New System.Windows.Forms.ComboBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.pnlPost = New System.Windows.Forms.Panel
        Me.btnInput_Duplicate = New System.Windows.Forms.Button
        Me.btnInput_Delete = New System.Windows.Forms.Button
        Me.btnInput_Cancel = New System.Windows.Forms.Button
        Me.btnInput_Update = New System.Windows.Forms.Button
        Me.btnInput_Edit = New System.Windows.Forms.Button
        Me.btnInput_Insert = New System.Windows.Forms.Button
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.tclDetails = New System.Windows.Forms.TabControl
        Me.tpgMain = New System.Windows.Forms.TabPage
        Me.pnlDetails_Main = New System.Windows.Forms.Panel
        Me.cboDetails_Rate = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cboDetails_Category = New System.Windows.Forms.ComboBox
        Me.cboDetails_Type = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDetails_Producer = New System.Windows.Forms.TextBox
        Me.txtDetails_Artist = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtDetails_Title = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtDetails_Album = New System.Windows.Forms.TextBox
        Me.tpgOther = New System.Windows.Forms.TabPage
        Me.pnlDetails_Other = New System.Windows.Forms.Panel
        Me.txtDetails_Studio = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtDetails_Released = New System.Windows.Forms.TextBox
        Me.txtDetails_PlayTime = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtDetails_TrackNo = New System.Windows.Forms.TextBox
        Me.txtDetails_Remarks = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtDetails_Search = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtDetails_Music = New System.Windows.Forms.TextBox
        Me.txtDetails_Lyrics = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.tpgImage = New System.Windows.Forms.TabPage
        Me.pnlDetails_image = New System.Windows.Forms.Panel
        Me.btnDetails_Clear = New System.Windows.Forms.Button
        Me.btnDetails_Browse = New System.Windows.Forms.Button
        Me.pbxDetails_Image = New System.Windows.Forms.PictureBox
        Me.txtDetails_Path = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.pnlMaintenance = New System.Windows.Forms.Panel
        Me.btn_Maint_Delete = New System.Windows.Forms.Button
        Me.btnMaint_Cancel = New System.Windows.Forms.Button
        Me.btnMaint_Update = New System.Windows.Forms.Button
        Me.btnMaint_Edit = New System.Windows.Forms.Button
        Me.btnMaint_Insert = New System.Windows.Forms.Button
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.cboMaint = New System.Windows.Forms.ComboBox
        Me.txtMaint = New System.Windows.Forms.TextBox
        Me.lbxMaint = New System.Windows.Forms.ListBox
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.cboSearch_Order = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSearch_Text3 = New System.Windows.Forms.TextBox
        Me.btnSearch_Cancel = New System.Windows.Forms.Button
        Me.lblSearch_Found = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnSearch_Search = New System.Windows.Forms.Button
        Me.cboSearch_Type3 = New System.Windows.Forms.ComboBox
        Me.cboSearch_Fields3 = New System.Windows.Forms.ComboBox
        Me.txtSearch_Text2 = New System.Windows.Forms.TextBox
        Me.cboSearch_Type2 = New System.Windows.Forms.ComboBox
        Me.cboSearch_Fields2 = New System.Windows.Forms.ComboBox
        Me.txtSearch_Text1 = New System.Windows.Forms.TextBox
        Me.cboSearch_Type1 = New System.Windows.Forms.ComboBox
        Me.cboSearch_Fields1 = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlAbout = New System.Windows.Forms.Panel
        Me.btn_Registration = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.lblAbout = New System.Windows.Forms.Label
        Me.impMenu = New Microsoft.WindowsCE.Forms.InputPanel
        '
        'mmuMain
        '
        Me.mmuMain.MenuItems.Add(Me.mitFile)
        Me.mmuMain.MenuItems.Add(Me.mitAction)
        '
        'mitFile
        '
        Me.mitFile.MenuItems.Add(Me.mitAbout)
        Me.mitFile.MenuItems.Add(Me.MenuItem7)
        Me.mitFile.MenuItems.Add(Me.mitDatabase)
        Me.mitFile.MenuItems.Add(Me.MenuItem5)
        Me.mitFile.MenuItems.Add(Me.mitImport)
        Me.mitFile.MenuItems.Add(Me.MenuItem9)
        Me.mitFile.MenuItems.Add(Me.mitExit)
        Me.mitFile.Text = "System"
        '
        'mitAbout
        '
        Me.mitAbout.Text = "About"
        '
        'MenuItem7
        '
        Me.MenuItem7.Text = "-"
        '
        'mitDatabase
        '
        Me.mitDatabase.Text = "Database Options"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "-"
        '
        'mitImport
        '
        Me.mitImport.Text = "Import"
        '
        'MenuItem9
        '
        Me.MenuItem9.Text = "-"
        '
        'mitExit
        '
        Me.mitExit.Text = "Exit"
        '
        'mitAction
        '
        Me.mitAction.MenuItems.Add(Me.mitView)
        Me.mitAction.MenuItems.Add(Me.mitEnquire)
        Me.mitAction.MenuItems.Add(Me.MenuItem2)
        Me.mitAction.MenuItems.Add(Me.mitSearch)
        Me.mitAction.MenuItems.Add(Me.MenuItem3)
        Me.mitAction.MenuItems.Add(Me.mitPost)
        Me.mitAction.MenuItems.Add(Me.mitMaint)
        Me.mitAction.Text = "Action"
        '
        'mitView
        '
        Me.mitView.Text = "View"
        '
        'mitEnquire
        '
        Me.mitEnquire.Text = "Enquiries"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "-"
        '
        'mitSearch
        '
        Me.mitSearch.Text = "Search"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "-"
        '
        'mitPost
        '
        Me.mitPost.Text = "Postings"
        '
        'mitMaint
        '
        Me.mitMaint.Text = "Maintenance"
        '
        'tbrMain
        '
        Me.tbrMain.Buttons.Add(Me.tbbSearch)
        Me.tbrMain.Buttons.Add(Me.tbbEnquire)
        Me.tbrMain.Buttons.Add(Me.tbbView)
        Me.tbrMain.Buttons.Add(Me.tbbPost)
        Me.tbrMain.Buttons.Add(Me.tbbMaint)
        Me.tbrMain.ImageList = Me.ImageList1
        Me.tbrMain.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'tbbSearch
        '
        Me.tbbSearch.ImageIndex = 0
        '
        'tbbEnquire
        '
        Me.tbbEnquire.ImageIndex = 2
        '
        'tbbView
        '
        Me.tbbView.ImageIndex = 1
        '
        'tbbPost
        '
        Me.tbbPost.ImageIndex = 3
        '
        'tbbMaint
        '
        Me.tbbMaint.ImageIndex = 4
        '
        'ImageList1
        '
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource4"), System.Drawing.Image))
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'pnlView
        '
        Me.pnlView.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlView.Controls.Add(Me.btnView_Export)
        Me.pnlView.Controls.Add(Me.btnView_End)
        Me.pnlView.Controls.Add(Me.btnView_Next)
        Me.pnlView.Controls.Add(Me.btnView_prior)
        Me.pnlView.Controls.Add(Me.btnView_Start)
        Me.pnlView.Controls.Add(Me.PictureBox2)
        Me.pnlView.Size = New System.Drawing.Size(240, 272)
        '
        'btnView_Export
        '
        Me.btnView_Export.Location = New System.Drawing.Point(120, 210)
        Me.btnView_Export.Size = New System.Drawing.Size(120, 20)
        Me.btnView_Export.Text = "Export This Record"
        '
        'btnView_End
        '
        Me.btnView_End.Location = New System.Drawing.Point(179, 189)
        Me.btnView_End.Size = New System.Drawing.Size(61, 20)
        Me.btnView_End.Text = ">>"
        '
        'btnView_Next
        '
        Me.btnView_Next.Location = New System.Drawing.Point(120, 189)
        Me.btnView_Next.Size = New System.Drawing.Size(61, 20)
        Me.btnView_Next.Text = ">"
        '
        'btnView_prior
        '
        Me.btnView_prior.Location = New System.Drawing.Point(60, 189)
        Me.btnView_prior.Size = New System.Drawing.Size(61, 20)
        Me.btnView_prior.Text = "<"
        '
        'btnView_Start
        '
        Me.btnView_Start.Location = New System.Drawing.Point(0, 189)
        Me.btnView_Start.Size = New System.Drawing.Size(61, 20)
        Me.btnView_Start.Text = "<<"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 214)
        Me.PictureBox2.Size = New System.Drawing.Size(240, 56)
        '
        'pnlEnquire
        '
        Me.pnlEnquire.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlEnquire.Controls.Add(Me.btnEnquire_Export)
        Me.pnlEnquire.Controls.Add(Me.btnEnquire_Refresh)
        Me.pnlEnquire.Controls.Add(Me.btnEnquire_Type)
        Me.pnlEnquire.Controls.Add(Me.dgdEnquire)
        Me.pnlEnquire.Controls.Add(Me.cboEnquire_Type)
        Me.pnlEnquire.Controls.Add(Me.PictureBox3)
        Me.pnlEnquire.Size = New System.Drawing.Size(240, 272)
        '
        'btnEnquire_Export
        '
        Me.btnEnquire_Export.Location = New System.Drawing.Point(117, 217)
        Me.btnEnquire_Export.Size = New System.Drawing.Size(123, 20)
        Me.btnEnquire_Export.Text = "Export Results"
        '
        'btnEnquire_Refresh
        '
        Me.btnEnquire_Refresh.Location = New System.Drawing.Point(0, 217)
        Me.btnEnquire_Refresh.Size = New System.Drawing.Size(119, 20)
        Me.btnEnquire_Refresh.Text = "Search Refresh"
        '
        'btnEnquire_Type
        '
        Me.btnEnquire_Type.Location = New System.Drawing.Point(200, 8)
        Me.btnEnquire_Type.Size = New System.Drawing.Size(32, 20)
        Me.btnEnquire_Type.Text = "GO"
        '
        'dgdEnquire
        '
        Me.dgdEnquire.Location = New System.Drawing.Point(0, 32)
        Me.dgdEnquire.Size = New System.Drawing.Size(240, 184)
        Me.dgdEnquire.Text = "DataGrid1"
        '
        'cboEnquire_Type
        '
        Me.cboEnquire_Type.Items.Add("<Search Results>")
        Me.cboEnquire_Type.Items.Add("Longest Tracks")
        Me.cboEnquire_Type.Items.Add("Shortest Tracks")
        Me.cboEnquire_Type.Items.Add("Earliest Released")
        Me.cboEnquire_Type.Items.Add("Newest Records")
        Me.cboEnquire_Type.Location = New System.Drawing.Point(8, 8)
        Me.cboEnquire_Type.Size = New System.Drawing.Size(192, 21)
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(0, 214)
        Me.PictureBox3.Size = New System.Drawing.Size(240, 65)
        '
        'pnlPost
        '
        Me.pnlPost.BackColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlPost.Controls.Add(Me.btnInput_Duplicate)
        Me.pnlPost.Controls.Add(Me.btnInput_Delete)
        Me.pnlPost.Controls.Add(Me.btnInput_Cancel)
        Me.pnlPost.Controls.Add(Me.btnInput_Update)
        Me.pnlPost.Controls.Add(Me.btnInput_Edit)
        Me.pnlPost.Controls.Add(Me.btnInput_Insert)
        Me.pnlPost.Controls.Add(Me.PictureBox4)
        Me.pnlPost.Size = New System.Drawing.Size(240, 272)
        '
        'btnInput_Duplicate
        '
        Me.btnInput_Duplicate.Location = New System.Drawing.Point(140, 211)
        Me.btnInput_Duplicate.Size = New System.Drawing.Size(100, 20)
        Me.btnInput_Duplicate.Text = "Duplicate"
        '
        'btnInput_Delete
        '
        Me.btnInput_Delete.Location = New System.Drawing.Point(92, 190)
        Me.btnInput_Delete.Size = New System.Drawing.Size(48, 20)
        Me.btnInput_Delete.Text = "Delete"
        '
        'btnInput_Cancel
        '
        Me.btnInput_Cancel.Location = New System.Drawing.Point(191, 190)
        Me.btnInput_Cancel.Size = New System.Drawing.Size(49, 20)
        Me.btnInput_Cancel.Text = "Cancel"
        '
        'btnInput_Update
        '
        Me.btnInput_Update.Location = New System.Drawing.Point(140, 190)
        Me.btnInput_Update.Size = New System.Drawing.Size(51, 20)
        Me.btnInput_Update.Text = "Update"
        '
        'btnInput_Edit
        '
        Me.btnInput_Edit.Location = New System.Drawing.Point(47, 190)
        Me.btnInput_Edit.Size = New System.Drawing.Size(45, 20)
        Me.btnInput_Edit.Text = "Edit"
        '
        'btnInput_Insert
        '
        Me.btnInput_Insert.Location = New System.Drawing.Point(0, 190)
        Me.btnInput_Insert.Size = New System.Drawing.Size(47, 20)
        Me.btnInput_Insert.Text = "Insert"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(0, 214)
        Me.PictureBox4.Size = New System.Drawing.Size(240, 58)
        '
        'tclDetails
        '
        Me.tclDetails.Controls.Add(Me.tpgMain)
        Me.tclDetails.Controls.Add(Me.tpgOther)
        Me.tclDetails.Controls.Add(Me.tpgImage)
        Me.tclDetails.SelectedIndex = 0
        Me.tclDetails.Size = New System.Drawing.Size(240, 190)
        '
        'tpgMain
        '
        Me.tpgMain.Controls.Add(Me.pnlDetails_Main)
        Me.tpgMain.Location = New System.Drawing.Point(4, 4)
        Me.tpgMain.Size = New System.Drawing.Size(232, 164)
        Me.tpgMain.Text = "Main Details"
        '
        'pnlDetails_Main
        '
        Me.pnlDetails_Main.Controls.Add(Me.cboDetails_Rate)
        Me.pnlDetails_Main.Controls.Add(Me.Label16)
        Me.pnlDetails_Main.Controls.Add(Me.Label15)
        Me.pnlDetails_Main.Controls.Add(Me.Label14)
        Me.pnlDetails_Main.Controls.Add(Me.cboDetails_Category)
        Me.pnlDetails_Main.Controls.Add(Me.cboDetails_Type)
        Me.pnlDetails_Main.Controls.Add(Me.Label13)
        Me.pnlDetails_Main.Controls.Add(Me.txtDetails_Producer)
        Me.pnlDetails_Main.Controls.Add(Me.txtDetails_Artist)
        Me.pnlDetails_Main.Controls.Add(Me.Label12)
        Me.pnlDetails_Main.Controls.Add(Me.Label11)
        Me.pnlDetails_Main.Controls.Add(Me.txtDetails_Title)
        Me.pnlDetails_Main.Controls.Add(Me.Label17)
        Me.pnlDetails_Main.Controls.Add(Me.txtDetails_Album)
        Me.pnlDetails_Main.Size = New System.Drawing.Size(240, 210)
        '
        'cboDetails_Rate
        '
        Me.cboDetails_Rate.Location = New System.Drawing.Point(64, 121)
        Me.cboDetails_Rate.Size = New System.Drawing.Size(160, 21)
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 125)
        Me.Label16.Size = New System.Drawing.Size(50, 20)
        Me.Label16.Text = "Rating"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 104)
        Me.Label15.Size = New System.Drawing.Size(50, 20)
        Me.Label15.Text = "Category"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 144)
        Me.Label14.Size = New System.Drawing.Size(50, 20)
        Me.Label14.Text = "Type"
        '
        'cboDetails_Category
        '
        Me.cboDetails_Category.Location = New System.Drawing.Point(64, 100)
        Me.cboDetails_Category.Size = New System.Drawing.Size(160, 21)
        '
        'cboDetails_Type
        '
        Me.cboDetails_Type.Location = New System.Drawing.Point(64, 143)
        Me.cboDetails_Type.Size = New System.Drawing.Size(160, 21)
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 61)
        Me.Label13.Size = New System.Drawing.Size(53, 20)
        Me.Label13.Text = "Producer"
        '
        'txtDetails_Producer
        '
        Me.txtDetails_Producer.Location = New System.Drawing.Point(64, 58)
        Me.txtDetails_Producer.MaxLength = 50
        Me.txtDetails_Producer.Size = New System.Drawing.Size(160, 20)
        Me.txtDetails_Producer.Text = ""
        '
        'txtDetails_Artist
        '
        Me.txtDetails_Artist.Location = New System.Drawing.Point(64, 37)
        Me.txtDetails_Artist.MaxLength = 50
        Me.txtDetails_Artist.Size = New System.Drawing.Size(160, 20)
        Me.txtDetails_Artist.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 40)
        Me.Label12.Size = New System.Drawing.Size(50, 20)
        Me.Label12.Text = "Artist"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 5)
        Me.Label11.Size = New System.Drawing.Size(50, 20)
        Me.Label11.Text = "Title"
        '
        'txtDetails_Title
        '
        Me.txtDetails_Title.Location = New System.Drawing.Point(64, 2)
        Me.txtDetails_Title.MaxLength = 50
        Me.txtDetails_Title.Multiline = True
        Me.txtDetails_Title.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDetails_Title.Size = New System.Drawing.Size(160, 34)
        Me.txtDetails_Title.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 83)
        Me.Label17.Size = New System.Drawing.Size(54, 20)
        Me.Label17.Text = "Album"
        '
        'txtDetails_Album
        '
        Me.txtDetails_Album.Location = New System.Drawing.Point(64, 79)
        Me.txtDetails_Album.MaxLength = 30
        Me.txtDetails_Album.Size = New System.Drawing.Size(160, 20)
        Me.txtDetails_Album.Text = ""
        '
        'tpgOther
        '
        Me.tpgOther.Controls.Add(Me.pnlDetails_Other)
        Me.tpgOther.Location = New System.Drawing.Point(4, 4)
        Me.tpgOther.Size = New System.Drawing.Size(232, 164)
        Me.tpgOther.Text = "Other Details"
        '
        'pnlDetails_Other
        '
        Me.pnlDetails_Other.BackColor = System.Drawing.Color.White
        Me.pnlDetails_Other.Controls.Add(Me.txtDetails_Studio)
        Me.pnlDetails_Other.Controls.Add(Me.Label30)
        Me.pnlDetails_Other.Controls.Add(Me.txtDetails_Released)
        Me.pnlDetails_Other.Controls.Add(Me.txtDetails_PlayTime)
        Me.pnlDetails_Other.Controls.Add(Me.Label31)
        Me.pnlDetails_Other.Controls.Add(Me.txtDetails_TrackNo)
        Me.pnlDetails_Other.Controls.Add(Me.txtDetails_Remarks)
        Me.pnlDetails_Other.Controls.Add(Me.Label27)
        Me.pnlDetails_Other.Controls.Add(Me.Label26)
        Me.pnlDetails_Other.Controls.Add(Me.txtDetails_Search)
        Me.pnlDetails_Other.Controls.Add(Me.Label25)
        Me.pnlDetails_Other.Controls.Add(Me.Label22)
        Me.pnlDetails_Other.Controls.Add(Me.txtDetails_Music)
        Me.pnlDetails_Other.Controls.Add(Me.txtDetails_Lyrics)
        Me.pnlDetails_Other.Controls.Add(Me.Label24)
        Me.pnlDetails_Other.Controls.Add(Me.Label32)
        Me.pnlDetails_Other.Size = New System.Drawing.Size(240, 216)
        '
        'txtDetails_Studio
        '
        Me.txtDetails_Studio.Location = New System.Drawing.Point(64, 44)
        Me.txtDetails_Studio.MaxLength = 5
        Me.txtDetails_Studio.Size = New System.Drawing.Size(160, 20)
        Me.txtDetails_Studio.Text = ""
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(9, 23)
        Me.Label30.Size = New System.Drawing.Size(55, 20)
        Me.Label30.Text = "Released"
        '
        'txtDetails_Released
        '
        Me.txtDetails_Released.Location = New System.Drawing.Point(64, 23)
        Me.txtDetails_Released.MaxLength = 5
        Me.txtDetails_Released.Size = New System.Drawing.Size(56, 20)
        Me.txtDetails_Released.Text = ""
        '
        'txtDetails_PlayTime
        '
        Me.txtDetails_PlayTime.Location = New System.Drawing.Point(177, 2)
        Me.txtDetails_PlayTime.MaxLength = 5
        Me.txtDetails_PlayTime.Size = New System.Drawing.Size(48, 20)
        Me.txtDetails_PlayTime.Text = ""
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(122, 2)
        Me.Label31.Size = New System.Drawing.Size(70, 20)
        Me.Label31.Text = "Play Time"
        '
        'txtDetails_TrackNo
        '
        Me.txtDetails_TrackNo.Location = New System.Drawing.Point(64, 2)
        Me.txtDetails_TrackNo.MaxLength = 5
        Me.txtDetails_TrackNo.Size = New System.Drawing.Size(56, 20)
        Me.txtDetails_TrackNo.Text = ""
        '
        'txtDetails_Remarks
        '
        Me.txtDetails_Remarks.Location = New System.Drawing.Point(64, 128)
        Me.txtDetails_Remarks.MaxLength = 100
        Me.txtDetails_Remarks.Multiline = True
        Me.txtDetails_Remarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDetails_Remarks.Size = New System.Drawing.Size(160, 34)
        Me.txtDetails_Remarks.Text = ""
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 131)
        Me.Label27.Size = New System.Drawing.Size(56, 20)
        Me.Label27.Text = "Remarks"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 108)
        Me.Label26.Size = New System.Drawing.Size(40, 20)
        Me.Label26.Text = "Search"
        '
        'txtDetails_Search
        '
        Me.txtDetails_Search.Location = New System.Drawing.Point(64, 107)
        Me.txtDetails_Search.MaxLength = 50
        Me.txtDetails_Search.Size = New System.Drawing.Size(160, 20)
        Me.txtDetails_Search.Text = ""
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 87)
        Me.Label25.Size = New System.Drawing.Size(53, 20)
        Me.Label25.Text = "Music By"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 45)
        Me.Label22.Size = New System.Drawing.Size(53, 20)
        Me.Label22.Text = "Studio"
        '
        'txtDetails_Music
        '
        Me.txtDetails_Music.Location = New System.Drawing.Point(64, 86)
        Me.txtDetails_Music.MaxLength = 50
        Me.txtDetails_Music.Size = New System.Drawing.Size(160, 20)
        Me.txtDetails_Music.Text = ""
        '
        'txtDetails_Lyrics
        '
        Me.txtDetails_Lyrics.Location = New System.Drawing.Point(64, 65)
        Me.txtDetails_Lyrics.MaxLength = 5
        Me.txtDetails_Lyrics.Size = New System.Drawing.Size(160, 20)
        Me.txtDetails_Lyrics.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 66)
        Me.Label24.Size = New System.Drawing.Size(50, 20)
        Me.Label24.Text = "Lyrics By"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(9, 2)
        Me.Label32.Size = New System.Drawing.Size(63, 20)
        Me.Label32.Text = "Track No."
        '
        'tpgImage
        '
        Me.tpgImage.Controls.Add(Me.pnlDetails_image)
        Me.tpgImage.Location = New System.Drawing.Point(4, 4)
        Me.tpgImage.Size = New System.Drawing.Size(232, 164)
        Me.tpgImage.Text = "Image"
        '
        'pnlDetails_image
        '
        Me.pnlDetails_image.Controls.Add(Me.btnDetails_Clear)
        Me.pnlDetails_image.Controls.Add(Me.btnDetails_Browse)
        Me.pnlDetails_image.Controls.Add(Me.pbxDetails_Image)
        Me.pnlDetails_image.Controls.Add(Me.txtDetails_Path)
        Me.pnlDetails_image.Controls.Add(Me.Label28)
        Me.pnlDetails_image.Size = New System.Drawing.Size(240, 210)
        '
        'btnDetails_Clear
        '
        Me.btnDetails_Clear.Location = New System.Drawing.Point(112, 23)
        Me.btnDetails_Clear.Size = New System.Drawing.Size(56, 22)
        Me.btnDetails_Clear.Text = "Clear"
        '
        'btnDetails_Browse
        '
        Me.btnDetails_Browse.Location = New System.Drawing.Point(168, 23)
        Me.btnDetails_Browse.Size = New System.Drawing.Size(56, 22)
        Me.btnDetails_Browse.Text = "Browse"
        '
        'pbxDetails_Image
        '
        Me.pbxDetails_Image.Location = New System.Drawing.Point(8, 42)
        Me.pbxDetails_Image.Size = New System.Drawing.Size(216, 120)
        Me.pbxDetails_Image.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'txtDetails_Path
        '
        Me.txtDetails_Path.Location = New System.Drawing.Point(40, 2)
        Me.txtDetails_Path.MaxLength = 200
        Me.txtDetails_Path.Size = New System.Drawing.Size(184, 20)
        Me.txtDetails_Path.Text = ""
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 3)
        Me.Label28.Size = New System.Drawing.Size(64, 20)
        Me.Label28.Text = "Path"
        '
        'pnlMaintenance
        '
        Me.pnlMaintenance.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlMaintenance.Controls.Add(Me.btn_Maint_Delete)
        Me.pnlMaintenance.Controls.Add(Me.btnMaint_Cancel)
        Me.pnlMaintenance.Controls.Add(Me.btnMaint_Update)
        Me.pnlMaintenance.Controls.Add(Me.btnMaint_Edit)
        Me.pnlMaintenance.Controls.Add(Me.btnMaint_Insert)
        Me.pnlMaintenance.Controls.Add(Me.PictureBox5)
        Me.pnlMaintenance.Controls.Add(Me.cboMaint)
        Me.pnlMaintenance.Controls.Add(Me.txtMaint)
        Me.pnlMaintenance.Controls.Add(Me.lbxMaint)
        Me.pnlMaintenance.Size = New System.Drawing.Size(240, 272)
        '
        'btn_Maint_Delete
        '
        Me.btn_Maint_Delete.Location = New System.Drawing.Point(92, 165)
        Me.btn_Maint_Delete.Size = New System.Drawing.Size(49, 20)
        Me.btn_Maint_Delete.Text = "Delete"
        '
        'btnMaint_Cancel
        '
        Me.btnMaint_Cancel.Location = New System.Drawing.Point(192, 165)
        Me.btnMaint_Cancel.Size = New System.Drawing.Size(49, 20)
        Me.btnMaint_Cancel.Text = "Cancel"
        '
        'btnMaint_Update
        '
        Me.btnMaint_Update.Location = New System.Drawing.Point(141, 165)
        Me.btnMaint_Update.Size = New System.Drawing.Size(51, 20)
        Me.btnMaint_Update.Text = "Update"
        '
        'btnMaint_Edit
        '
        Me.btnMaint_Edit.Location = New System.Drawing.Point(48, 165)
        Me.btnMaint_Edit.Size = New System.Drawing.Size(44, 20)
        Me.btnMaint_Edit.Text = "Edit"
        '
        'btnMaint_Insert
        '
        Me.btnMaint_Insert.Location = New System.Drawing.Point(0, 165)
        Me.btnMaint_Insert.Size = New System.Drawing.Size(48, 20)
        Me.btnMaint_Insert.Text = "Insert"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(0, 174)
        Me.PictureBox5.Size = New System.Drawing.Size(240, 96)
        '
        'cboMaint
        '
        Me.cboMaint.Items.Add("<Select Maintenance>")
        Me.cboMaint.Items.Add("Category")
        Me.cboMaint.Items.Add("Type")
        Me.cboMaint.Items.Add("Rating")
        Me.cboMaint.Location = New System.Drawing.Point(8, 4)
        Me.cboMaint.Size = New System.Drawing.Size(224, 21)
        '
        'txtMaint
        '
        Me.txtMaint.Location = New System.Drawing.Point(8, 27)
        Me.txtMaint.MaxLength = 30
        Me.txtMaint.Size = New System.Drawing.Size(224, 20)
        Me.txtMaint.Text = ""
        '
        'lbxMaint
        '
        Me.lbxMaint.Location = New System.Drawing.Point(8, 49)
        Me.lbxMaint.Size = New System.Drawing.Size(224, 119)
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(8, Byte), Integer))
        Me.pnlSearch.Controls.Add(Me.cboSearch_Order)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.txtSearch_Text3)
        Me.pnlSearch.Controls.Add(Me.btnSearch_Cancel)
        Me.pnlSearch.Controls.Add(Me.lblSearch_Found)
        Me.pnlSearch.Controls.Add(Me.Label10)
        Me.pnlSearch.Controls.Add(Me.btnSearch_Search)
        Me.pnlSearch.Controls.Add(Me.cboSearch_Type3)
        Me.pnlSearch.Controls.Add(Me.cboSearch_Fields3)
        Me.pnlSearch.Controls.Add(Me.txtSearch_Text2)
        Me.pnlSearch.Controls.Add(Me.cboSearch_Type2)
        Me.pnlSearch.Controls.Add(Me.cboSearch_Fields2)
        Me.pnlSearch.Controls.Add(Me.txtSearch_Text1)
        Me.pnlSearch.Controls.Add(Me.cboSearch_Type1)
        Me.pnlSearch.Controls.Add(Me.cboSearch_Fields1)
        Me.pnlSearch.Controls.Add(Me.PictureBox1)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.Label2)
        Me.pnlSearch.Size = New System.Drawing.Size(240, 272)
        '
        'cboSearch_Order
        '
        Me.cboSearch_Order.Items.Add("Album")
        Me.cboSearch_Order.Items.Add("Artist")
        Me.cboSearch_Order.Items.Add("Category")
        Me.cboSearch_Order.Items.Add("Lyrics_By")
        Me.cboSearch_Order.Items.Add("Music_By")
        Me.cboSearch_Order.Items.Add("Play_Time")
        Me.cboSearch_Order.Items.Add("Producer")
        Me.cboSearch_Order.Items.Add("Rating")
        Me.cboSearch_Order.Items.Add("Remarks")
        Me.cboSearch_Order.Items.Add("Search")
        Me.cboSearch_Order.Items.Add("Studio")
        Me.cboSearch_Order.Items.Add("Title")
        Me.cboSearch_Order.Items.Add("Track_Number")
        Me.cboSearch_Order.Items.Add("Type")
        Me.cboSearch_Order.Items.Add("Year_Released")
        Me.cboSearch_Order.Location = New System.Drawing.Point(7, 166)
        Me.cboSearch_Order.Size = New System.Drawing.Size(152, 21)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(7, 152)
        Me.Label3.Size = New System.Drawing.Size(64, 20)
        Me.Label3.Text = "sort by"
        '
        'txtSearch_Text3
        '
        Me.txtSearch_Text3.BackColor = System.Drawing.Color.White
        Me.txtSearch_Text3.Location = New System.Drawing.Point(8, 132)
        Me.txtSearch_Text3.MaxLength = 50
        Me.txtSearch_Text3.Size = New System.Drawing.Size(224, 20)
        Me.txtSearch_Text3.Text = ""
        '
        'btnSearch_Cancel
        '
        Me.btnSearch_Cancel.Location = New System.Drawing.Point(166, 171)
        Me.btnSearch_Cancel.Size = New System.Drawing.Size(65, 19)
        Me.btnSearch_Cancel.Text = "Clear"
        '
        'lblSearch_Found
        '
        Me.lblSearch_Found.Location = New System.Drawing.Point(96, 192)
        Me.lblSearch_Found.Size = New System.Drawing.Size(48, 20)
        Me.lblSearch_Found.Text = "0"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 192)
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.Text = "Records found :"
        '
        'btnSearch_Search
        '
        Me.btnSearch_Search.Location = New System.Drawing.Point(166, 153)
        Me.btnSearch_Search.Size = New System.Drawing.Size(65, 19)
        Me.btnSearch_Search.Text = "Search"
        '
        'cboSearch_Type3
        '
        Me.cboSearch_Type3.Items.Add("contains")
        Me.cboSearch_Type3.Items.Add("equal")
        Me.cboSearch_Type3.Items.Add("greater")
        Me.cboSearch_Type3.Items.Add("like")
        Me.cboSearch_Type3.Items.Add("less")
        Me.cboSearch_Type3.Items.Add("not equal")
        Me.cboSearch_Type3.Items.Add("not like")
        Me.cboSearch_Type3.Location = New System.Drawing.Point(160, 110)
        Me.cboSearch_Type3.Size = New System.Drawing.Size(72, 21)
        '
        'cboSearch_Fields3
        '
        Me.cboSearch_Fields3.Items.Add("<Search Field>")
        Me.cboSearch_Fields3.Items.Add("Album")
        Me.cboSearch_Fields3.Items.Add("Artist")
        Me.cboSearch_Fields3.Items.Add("Category")
        Me.cboSearch_Fields3.Items.Add("Lyrics_By")
        Me.cboSearch_Fields3.Items.Add("Music_By")
        Me.cboSearch_Fields3.Items.Add("Play_Time")
        Me.cboSearch_Fields3.Items.Add("Producer")
        Me.cboSearch_Fields3.Items.Add("Rating")
        Me.cboSearch_Fields3.Items.Add("Remarks")
        Me.cboSearch_Fields3.Items.Add("Search")
        Me.cboSearch_Fields3.Items.Add("Studio")
        Me.cboSearch_Fields3.Items.Add("Title")
        Me.cboSearch_Fields3.Items.Add("Track_Number")
        Me.cboSearch_Fields3.Items.Add("Type")
        Me.cboSearch_Fields3.Items.Add("Year_Released")
        Me.cboSearch_Fields3.Location = New System.Drawing.Point(8, 110)
        Me.cboSearch_Fields3.Size = New System.Drawing.Size(152, 21)
        '
        'txtSearch_Text2
        '
        Me.txtSearch_Text2.BackColor = System.Drawing.Color.White
        Me.txtSearch_Text2.Location = New System.Drawing.Point(8, 78)
        Me.txtSearch_Text2.MaxLength = 50
        Me.txtSearch_Text2.Size = New System.Drawing.Size(224, 20)
        Me.txtSearch_Text2.Text = ""
        '
        'cboSearch_Type2
        '
        Me.cboSearch_Type2.Items.Add("contains")
        Me.cboSearch_Type2.Items.Add("equal")
        Me.cboSearch_Type2.Items.Add("greater")
        Me.cboSearch_Type2.Items.Add("like")
        Me.cboSearch_Type2.Items.Add("less")
        Me.cboSearch_Type2.Items.Add("not equal")
        Me.cboSearch_Type2.Items.Add("not like")
        Me.cboSearch_Type2.Location = New System.Drawing.Point(160, 56)
        Me.cboSearch_Type2.Size = New System.Drawing.Size(72, 21)
        '
        'cboSearch_Fields2
        '
        Me.cboSearch_Fields2.Items.Add("<Search Field>")
        Me.cboSearch_Fields2.Items.Add("Album")
        Me.cboSearch_Fields2.Items.Add("Artist")
        Me.cboSearch_Fields2.Items.Add("Category")
        Me.cboSearch_Fields2.Items.Add("Lyrics_By")
        Me.cboSearch_Fields2.Items.Add("Music_By")
        Me.cboSearch_Fields2.Items.Add("Play_Time")
        Me.cboSearch_Fields2.Items.Add("Producer")
        Me.cboSearch_Fields2.Items.Add("Rating")
        Me.cboSearch_Fields2.Items.Add("Remarks")
        Me.cboSearch_Fields2.Items.Add("Search")
        Me.cboSearch_Fields2.Items.Add("Studio")
        Me.cboSearch_Fields2.Items.Add("Title")
        Me.cboSearch_Fields2.Items.Add("Track_Number")
        Me.cboSearch_Fields2.Items.Add("Type")
        Me.cboSearch_Fields2.Items.Add("Year_Released")
        Me.cboSearch_Fields2.Location = New System.Drawing.Point(8, 56)
        Me.cboSearch_Fields2.Size = New System.Drawing.Size(152, 21)
        '
        'txtSearch_Text1
        '
        Me.txtSearch_Text1.BackColor = System.Drawing.Color.White
        Me.txtSearch_Text1.Location = New System.Drawing.Point(8, 24)
        Me.txtSearch_Text1.MaxLength = 50
        Me.txtSearch_Text1.Size = New System.Drawing.Size(224, 20)
        Me.txtSearch_Text1.Text = ""
        '
        'cboSearch_Type1
        '
        Me.cboSearch_Type1.Items.Add("contains")
        Me.cboSearch_Type1.Items.Add("equal")
        Me.cboSearch_Type1.Items.Add("greater")
        Me.cboSearch_Type1.Items.Add("like")
        Me.cboSearch_Type1.Items.Add("less")
        Me.cboSearch_Type1.Items.Add("not equal")
        Me.cboSearch_Type1.Items.Add("not like")
        Me.cboSearch_Type1.Location = New System.Drawing.Point(160, 2)
        Me.cboSearch_Type1.Size = New System.Drawing.Size(72, 21)
        '
        'cboSearch_Fields1
        '
        Me.cboSearch_Fields1.Items.Add("<Search Field>")
        Me.cboSearch_Fields1.Items.Add("Album")
        Me.cboSearch_Fields1.Items.Add("Artist")
        Me.cboSearch_Fields1.Items.Add("Category")
        Me.cboSearch_Fields1.Items.Add("Lyrics_By")
        Me.cboSearch_Fields1.Items.Add("Music_By")
        Me.cboSearch_Fields1.Items.Add("Play_Time")
        Me.cboSearch_Fields1.Items.Add("Producer")
        Me.cboSearch_Fields1.Items.Add("Rating")
        Me.cboSearch_Fields1.Items.Add("Remarks")
        Me.cboSearch_Fields1.Items.Add("Search")
        Me.cboSearch_Fields1.Items.Add("Studio")
        Me.cboSearch_Fields1.Items.Add("Title")
        Me.cboSearch_Fields1.Items.Add("Track_Number")
        Me.cboSearch_Fields1.Items.Add("Type")
        Me.cboSearch_Fields1.Items.Add("Year_Released")
        Me.cboSearch_Fields1.Location = New System.Drawing.Point(8, 2)
        Me.cboSearch_Fields1.Size = New System.Drawing.Size(152, 21)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 132)
        Me.PictureBox1.Size = New System.Drawing.Size(240, 136)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(8, 43)
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.Text = "and"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(8, 97)
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.Text = "and"
        '
        'pnlAbout
        '
        Me.pnlAbout.BackColor = System.Drawing.Color.White
        Me.pnlAbout.Controls.Add(Me.btn_Registration)
        Me.pnlAbout.Controls.Add(Me.Label20)
        Me.pnlAbout.Controls.Add(Me.PictureBox8)
        Me.pnlAbout.Controls.Add(Me.Label19)
        Me.pnlAbout.Controls.Add(Me.PictureBox7)
        Me.pnlAbout.Controls.Add(Me.PictureBox6)
        Me.pnlAbout.Controls.Add(Me.lblAbout)
        Me.pnlAbout.Size = New System.Drawing.Size(240, 272)
        '
        'btn_Registration
        '
        Me.btn_Registration.Location = New System.Drawing.Point(48, 136)
        Me.btn_Registration.Size = New System.Drawing.Size(144, 20)
        Me.btn_Registration.Text = "Registration"
        Me.btn_Registration.Visible = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(40, 248)
        Me.Label20.Size = New System.Drawing.Size(168, 16)
        Me.Label20.Text = "2004 copyright"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(220, 0)
        Me.PictureBox8.Size = New System.Drawing.Size(16, 264)
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label19.Location = New System.Drawing.Point(52, 224)
        Me.Label19.Size = New System.Drawing.Size(136, 20)
        Me.Label19.Text = "www.vendor.example"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(48, 200)
        Me.PictureBox7.Size = New System.Drawing.Size(152, 24)
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(56, 24)
        Me.PictureBox6.Size = New System.Drawing.Size(128, 40)
        '
        'lblAbout
        '
        Me.lblAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblAbout.ForeColor = System.Drawing.Color.SlateBlue
        Me.lblAbout.Location = New System.Drawing.Point(16, 80)
        Me.lblAbout.Size = New System.Drawing.Size(216, 40)
        Me.lblAbout.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmMain
        '
        Me.Controls.Add(Me.pnlPost)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlAbout)
        Me.Controls.Add(Me.tclDetails)
        Me.Controls.Add(Me.pnlEnquire)
        Me.Controls.Add(Me.pnlMaintenance)
        Me.Controls.Add(Me.pnlView)
        Me.Controls.Add(Me.tbrMain)
        Me.Menu = Me.mmuMain
        Me.ClientSize = New System.Drawing.Size(240, 300)
        Me.Text = "Selnorex Music"

    End Sub
End Class
