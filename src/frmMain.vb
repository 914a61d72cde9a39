' A Windows Forms main window whose Shared Main starts the application by running a new instance
' of it. The form uses the Compact Framework InputPanel type. The constructor builds the controls
' through InitializeComponent. The panels, toolbar buttons, menu items and input controls are
' declared WithEvents, so event handlers elsewhere in the class can bind to them with Handles
' clauses.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring controls WithEvents is what lets Handles clauses attach handlers; each field stays
    ''' Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboSearch_Order As System.Windows.Forms.ComboBox
    Friend WithEvents txtDetails_Lyrics As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Music As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_TrackNo As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_PlayTime As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Released As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Studio As System.Windows.Forms.TextBox
    Friend WithEvents btn_Maint_Delete As System.Windows.Forms.Button
    Friend WithEvents txtDetails_Album As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Artist As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Producer As System.Windows.Forms.TextBox
    Friend WithEvents btnView_Export As System.Windows.Forms.Button
    Friend WithEvents btnInput_Duplicate As System.Windows.Forms.Button
    ''' <summary>
    ''' InputPanel comes from the Windows CE forms library, so this form builds only against the
    ''' .NET Compact Framework.
    ''' </summary>
    Friend WithEvents impMenu As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents btnDetails_Clear As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents btnEnquire_Export As System.Windows.Forms.Button
    Friend WithEvents btnEnquire_Refresh As System.Windows.Forms.Button
    Friend WithEvents btnInput_Delete As System.Windows.Forms.Button
    Friend WithEvents btn_Registration As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnEnquire_Type As System.Windows.Forms.Button
    Friend WithEvents btnDetails_Browse As System.Windows.Forms.Button
    Friend WithEvents mmuMain As System.Windows.Forms.MainMenu
    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents mitFile As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents mitExit As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents tbrMain As System.Windows.Forms.ToolBar
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents pnlAbout As System.Windows.Forms.Panel
    Friend WithEvents tbbSearch As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbView As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The search inputs come in three rows, each a field combo, a type combo and a text box,
    ''' matched by the trailing digit 1 to 3; code pairing them must keep those suffixes aligned.
    ''' </summary>
    Friend WithEvents cboSearch_Fields1 As System.Windows.Forms.ComboBox
    Friend WithEvents mitAction As System.Windows.Forms.MenuItem
    Friend WithEvents cboSearch_Type1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch_Text1 As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch_Fields2 As System.Windows.Forms.ComboBox
    Friend WithEvents mitSearch As System.Windows.Forms.MenuItem
    Friend WithEvents cboSearch_Type2 As System.Windows.Forms.ComboBox
    Friend WithEvents mitView As System.Windows.Forms.MenuItem
    Friend WithEvents txtSearch_Text2 As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch_Fields3 As System.Windows.Forms.ComboBox
    Friend WithEvents mitEnquire As System.Windows.Forms.MenuItem
    Friend WithEvents cboSearch_Type3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch_Text3 As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch_Search As System.Windows.Forms.Button
    Friend WithEvents mitAbout As System.Windows.Forms.MenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSearch_Found As System.Windows.Forms.Label
    Friend WithEvents pnlView As System.Windows.Forms.Panel
    Friend WithEvents btnSearch_Cancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tbbEnquire As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlEnquire As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlPost As System.Windows.Forms.Panel
    Friend WithEvents tbbPost As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Dim at class level makes this field Private. It starts as Nothing and nothing here assigns
    ''' it, so any use must come after some code sets it.
    ''' </summary>
    Dim myCurrencyManager As CurrencyManager


    ''' <summary>
    ''' Application.Run blocks here, showing the form and pumping messages until that form closes;
    ''' the process then continues past this call and ends.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(New frmMain)
    End Sub

    ''' <summary>
    ''' VB requires an explicit MyBase.New to be the constructor's first statement.
    ''' InitializeComponent must run before any code touches the controls, since the fields are
    ''' Nothing until then.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only forwards to Form.Dispose, which releases the form and its child controls when disposing
    ''' is True; resources this class adds would need releasing here before the base call.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub


End Class
