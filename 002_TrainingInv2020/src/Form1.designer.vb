Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.HistoryComboBox = New System.Windows.Forms.ComboBox()
        Me.LessonsComboBox = New System.Windows.Forms.ComboBox()
        Me.SpeedText = New System.Windows.Forms.Label()
        Me.VolumeText = New System.Windows.Forms.Label()
        Me.TotalTimeText = New System.Windows.Forms.Label()
        Me.CurrentTimeText = New System.Windows.Forms.Label()
        Me.LessonNameText2 = New System.Windows.Forms.Label()
        Me.LessonNameText1 = New System.Windows.Forms.Label()
        Me.NowPlaying = New System.Windows.Forms.Label()
        Me.BackButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PlayButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HistoryButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StopButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SearchButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ResetButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SupportButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MovieTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StartupTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ControlShowTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ControlHideTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MovieSliderTimer = New System.Windows.Forms.Timer(Me.components)
        Me.WebPanel = New System.Windows.Forms.Panel()
        Me.ShortCutKeyPanel = New System.Windows.Forms.Panel()
        Me.StepForwardShortCutComboBox = New System.Windows.Forms.ComboBox()
        Me.StepBackShortCutComboBox = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.BackShortCutComboBox = New System.Windows.Forms.ComboBox()
        Me.NextShortCutComboBox = New System.Windows.Forms.ComboBox()
        Me.PlayShortCutComboBox = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ShortCutKeyButton = New System.Windows.Forms.PictureBox()
        Me.StartCourseLabel = New System.Windows.Forms.Label()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.RegistrationPanel = New System.Windows.Forms.Panel()
        Me.RegistrationOptionsPanel = New System.Windows.Forms.Panel()
        Me.AutomaticRegistrationPanel = New System.Windows.Forms.Panel()
        Me.EmailRegistrationPanel = New System.Windows.Forms.Panel()
        Me.CourseKeyCodeComboBox = New System.Windows.Forms.ComboBox()
        Me.PleaseWaitLabel = New System.Windows.Forms.Label()
        Me.ValidEKeyLabel = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ValidEAuthCodeLabel = New System.Windows.Forms.Label()
        Me.AuthCodeComboBox = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ProdKeyComboBox4E = New System.Windows.Forms.ComboBox()
        Me.ProdKeyComboBox3E = New System.Windows.Forms.ComboBox()
        Me.ProdKeyComboBox2E = New System.Windows.Forms.ComboBox()
        Me.ProdKeyComboBox1E = New System.Windows.Forms.ComboBox()
        Me.InstallCodeViewComboBox = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CompanyComboBox = New System.Windows.Forms.ComboBox()
        Me.EmailAddressComboBox = New System.Windows.Forms.ComboBox()
        Me.LastNameComboBox = New System.Windows.Forms.ComboBox()
        Me.FirstNameComboBox = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ValidKeyLabel = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ProdKeyComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ProdKeyComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ProdKeyComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ProdKeyComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ScreenPanel = New System.Windows.Forms.Panel()
        Me.Player1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.LLHTMLComboBox15 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox14 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox13 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox12 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox11 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox10 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox9 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox8 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox = New System.Windows.Forms.ComboBox()
        Me.MasterIndexComboBox = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox7 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox6 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox5 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox4 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox3 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox2 = New System.Windows.Forms.ComboBox()
        Me.LLHTMLComboBox1 = New System.Windows.Forms.ComboBox()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser()
        Me.SuperMasterComboBox = New System.Windows.Forms.ComboBox()
        Me.CourseNameComboBox = New System.Windows.Forms.ComboBox()
        Me.SoundPlayer = New AxWMPLib.AxWindowsMediaPlayer()
        Me.FileSizeComboBox = New System.Windows.Forms.ComboBox()
        Me.SettingsComboBox = New System.Windows.Forms.ComboBox()
        Me.LoadingComboBox = New System.Windows.Forms.ComboBox()
        Me.InstallCodeComboBox = New System.Windows.Forms.ComboBox()
        Me.MasterHistoryComboBox = New System.Windows.Forms.ComboBox()
        Me.MasterComboBox = New System.Windows.Forms.ComboBox()
        Me.EncComboBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LessonsButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.NextButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.VerticalLine2 = New System.Windows.Forms.PictureBox()
        Me.VerticalLine1 = New System.Windows.Forms.PictureBox()
        Me.HorizontalLine2 = New System.Windows.Forms.PictureBox()
        Me.HorizontalLine1 = New System.Windows.Forms.PictureBox()
        Me.EmailRegNextButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.EmailRegBackButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.HideControlsButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.AutoRegNextButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.StartTheCourseButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.RegNextButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.AutoRegWebBackButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.AutoRegBackButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.UpgradeNowButtonImage = New System.Windows.Forms.PictureBox()
        Me.BackHelp = New System.Windows.Forms.PictureBox()
        Me.SpeedHelp = New System.Windows.Forms.PictureBox()
        Me.HistoryHelp = New System.Windows.Forms.PictureBox()
        Me.SearchHelp = New System.Windows.Forms.PictureBox()
        Me.ResetHelp = New System.Windows.Forms.PictureBox()
        Me.FullScreenHelp = New System.Windows.Forms.PictureBox()
        Me.SupportHelp = New System.Windows.Forms.PictureBox()
        Me.LessonsHelp = New System.Windows.Forms.PictureBox()
        Me.VolumeHelp = New System.Windows.Forms.PictureBox()
        Me.NextHelp = New System.Windows.Forms.PictureBox()
        Me.DownLoadManagerHelp = New System.Windows.Forms.PictureBox()
        Me.PostReviewPictureBox = New System.Windows.Forms.PictureBox()
        Me.SpeedButton = New System.Windows.Forms.PictureBox()
        Me.VolumeButton = New System.Windows.Forms.PictureBox()
        Me.VolumeBarImage = New System.Windows.Forms.PictureBox()
        Me.NextButton = New System.Windows.Forms.PictureBox()
        Me.LessonsButton = New System.Windows.Forms.PictureBox()
        Me.SupportButton = New System.Windows.Forms.PictureBox()
        Me.ResetButton = New System.Windows.Forms.PictureBox()
        Me.SpeedBarImage = New System.Windows.Forms.PictureBox()
        Me.HistoryButton = New System.Windows.Forms.PictureBox()
        Me.SearchButton = New System.Windows.Forms.PictureBox()
        Me.PlayButton = New System.Windows.Forms.PictureBox()
        Me.StopButton = New System.Windows.Forms.PictureBox()
        Me.BackButton = New System.Windows.Forms.PictureBox()
        Me.MovieSliderButton = New System.Windows.Forms.PictureBox()
        Me.MovieSliderBar = New System.Windows.Forms.PictureBox()
        Me.ControlBackgroundImage = New System.Windows.Forms.PictureBox()
        Me.RegisterButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.PurchaseButtonPictureBox = New System.Windows.Forms.PictureBox()
        Me.ControlPanel = New System.Windows.Forms.Panel()
        Me.HideControlsButtonPanel = New System.Windows.Forms.Panel()
        Me.PurchaseButtonPanel = New System.Windows.Forms.Panel()
        Me.RegisterButtonPanel = New System.Windows.Forms.Panel()
        Me.HelpPanel = New System.Windows.Forms.Panel()
        Me.WebPanel.SuspendLayout()
        Me.ShortCutKeyPanel.SuspendLayout()
        CType(Me.ShortCutKeyButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RegistrationPanel.SuspendLayout()
        Me.RegistrationOptionsPanel.SuspendLayout()
        Me.AutomaticRegistrationPanel.SuspendLayout()
        Me.EmailRegistrationPanel.SuspendLayout()
        Me.ScreenPanel.SuspendLayout()
        CType(Me.Player1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SoundPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VerticalLine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VerticalLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorizontalLine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorizontalLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailRegNextButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailRegBackButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HideControlsButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoRegNextButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTheCourseButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegNextButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoRegWebBackButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoRegBackButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpgradeNowButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BackHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpeedHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HistoryHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResetHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FullScreenHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupportHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LessonsHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VolumeHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NextHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DownLoadManagerHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PostReviewPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpeedButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VolumeButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VolumeBarImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NextButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LessonsButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupportButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpeedBarImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HistoryButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlayButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StopButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BackButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MovieSliderButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MovieSliderBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ControlBackgroundImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegisterButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurchaseButtonPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ControlPanel.SuspendLayout()
        Me.HideControlsButtonPanel.SuspendLayout()
        Me.PurchaseButtonPanel.SuspendLayout()
        Me.RegisterButtonPanel.SuspendLayout()
        Me.HelpPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'HistoryComboBox
        '
        Me.HistoryComboBox.DropDownWidth = 350
        Me.HistoryComboBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HistoryComboBox.FormattingEnabled = True
        Me.HistoryComboBox.Location = New System.Drawing.Point(550, 110)
        Me.HistoryComboBox.Name = "HistoryComboBox"
        Me.HistoryComboBox.Size = New System.Drawing.Size(350, 27)
        Me.HistoryComboBox.TabIndex = 0
        Me.HistoryComboBox.Visible = False
        '
        'LessonsComboBox
        '
        Me.LessonsComboBox.DropDownWidth = 350
        Me.LessonsComboBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LessonsComboBox.FormattingEnabled = True
        Me.LessonsComboBox.Location = New System.Drawing.Point(550, 110)
        Me.LessonsComboBox.Name = "LessonsComboBox"
        Me.LessonsComboBox.Size = New System.Drawing.Size(350, 27)
        Me.LessonsComboBox.TabIndex = 1
        Me.LessonsComboBox.Visible = False
        '
        'SpeedText
        '
        Me.SpeedText.AutoSize = True
        Me.SpeedText.BackColor = System.Drawing.Color.Black
        Me.SpeedText.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpeedText.ForeColor = System.Drawing.Color.White
        Me.SpeedText.Location = New System.Drawing.Point(366, 29)
        Me.SpeedText.Name = "SpeedText"
        Me.SpeedText.Size = New System.Drawing.Size(79, 15)
        Me.SpeedText.TabIndex = 46
        Me.SpeedText.Text = "Speed 100%"
        '
        'VolumeText
        '
        Me.VolumeText.AutoSize = True
        Me.VolumeText.BackColor = System.Drawing.Color.Black
        Me.VolumeText.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VolumeText.ForeColor = System.Drawing.Color.White
        Me.VolumeText.Location = New System.Drawing.Point(577, 29)
        Me.VolumeText.Name = "VolumeText"
        Me.VolumeText.Size = New System.Drawing.Size(66, 15)
        Me.VolumeText.TabIndex = 47
        Me.VolumeText.Text = "Vol: 100%"
        '
        'TotalTimeText
        '
        Me.TotalTimeText.AutoSize = True
        Me.TotalTimeText.BackColor = System.Drawing.Color.Black
        Me.TotalTimeText.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalTimeText.ForeColor = System.Drawing.Color.White
        Me.TotalTimeText.Location = New System.Drawing.Point(900, 60)
        Me.TotalTimeText.Name = "TotalTimeText"
        Me.TotalTimeText.Size = New System.Drawing.Size(112, 18)
        Me.TotalTimeText.TabIndex = 45
        Me.TotalTimeText.Text = "Current: 00:00"
        '
        'CurrentTimeText
        '
        Me.CurrentTimeText.AutoSize = True
        Me.CurrentTimeText.BackColor = System.Drawing.Color.Black
        Me.CurrentTimeText.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentTimeText.ForeColor = System.Drawing.Color.White
        Me.CurrentTimeText.Location = New System.Drawing.Point(898, 38)
        Me.CurrentTimeText.Name = "CurrentTimeText"
        Me.CurrentTimeText.Size = New System.Drawing.Size(112, 18)
        Me.CurrentTimeText.TabIndex = 44
        Me.CurrentTimeText.Text = "Current: 00:00"
        '
        'LessonNameText2
        '
        Me.LessonNameText2.AutoSize = True
        Me.LessonNameText2.BackColor = System.Drawing.Color.Black
        Me.LessonNameText2.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LessonNameText2.ForeColor = System.Drawing.Color.White
        Me.LessonNameText2.Location = New System.Drawing.Point(2, 68)
        Me.LessonNameText2.Name = "LessonNameText2"
        Me.LessonNameText2.Size = New System.Drawing.Size(85, 15)
        Me.LessonNameText2.TabIndex = 43
        Me.LessonNameText2.Text = "This is line 1"
        Me.LessonNameText2.Visible = False
        '
        'LessonNameText1
        '
        Me.LessonNameText1.AutoSize = True
        Me.LessonNameText1.BackColor = System.Drawing.Color.Black
        Me.LessonNameText1.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LessonNameText1.ForeColor = System.Drawing.Color.White
        Me.LessonNameText1.Location = New System.Drawing.Point(2, 53)
        Me.LessonNameText1.Name = "LessonNameText1"
        Me.LessonNameText1.Size = New System.Drawing.Size(85, 15)
        Me.LessonNameText1.TabIndex = 42
        Me.LessonNameText1.Text = "This is line 1"
        Me.LessonNameText1.Visible = False
        '
        'NowPlaying
        '
        Me.NowPlaying.AutoSize = True
        Me.NowPlaying.BackColor = System.Drawing.Color.Black
        Me.NowPlaying.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NowPlaying.ForeColor = System.Drawing.Color.White
        Me.NowPlaying.Location = New System.Drawing.Point(2, 37)
        Me.NowPlaying.Name = "NowPlaying"
        Me.NowPlaying.Size = New System.Drawing.Size(96, 18)
        Me.NowPlaying.TabIndex = 41
        Me.NowPlaying.Text = "Now Playing"
        Me.NowPlaying.Visible = False
        '
        'BackButtonTimer
        '
        Me.BackButtonTimer.Interval = 150
        '
        'PlayButtonTimer
        '
        Me.PlayButtonTimer.Interval = 150
        '
        'HistoryButtonTimer
        '
        Me.HistoryButtonTimer.Interval = 150
        '
        'StopButtonTimer
        '
        Me.StopButtonTimer.Interval = 150
        '
        'SearchButtonTimer
        '
        Me.SearchButtonTimer.Interval = 150
        '
        'ResetButtonTimer
        '
        Me.ResetButtonTimer.Interval = 150
        '
        'SupportButtonTimer
        '
        Me.SupportButtonTimer.Interval = 150
        '
        'MovieTimer
        '
        Me.MovieTimer.Interval = 10
        '
        'StartupTimer
        '
        Me.StartupTimer.Interval = 1000
        '
        'ControlShowTimer
        '
        Me.ControlShowTimer.Interval = 10
        '
        'ControlHideTimer
        '
        Me.ControlHideTimer.Interval = 10
        '
        'MovieSliderTimer
        '
        Me.MovieSliderTimer.Interval = 500
        '
        'WebPanel
        '
        Me.WebPanel.Controls.Add(Me.ShortCutKeyPanel)
        Me.WebPanel.Controls.Add(Me.ShortCutKeyButton)
        Me.WebPanel.Controls.Add(Me.StartCourseLabel)
        Me.WebPanel.Controls.Add(Me.WebBrowser1)
        Me.WebPanel.Location = New System.Drawing.Point(0, 0)
        Me.WebPanel.Name = "WebPanel"
        Me.WebPanel.Size = New System.Drawing.Size(1017, 622)
        Me.WebPanel.TabIndex = 48
        '
        'ShortCutKeyPanel
        '
        Me.ShortCutKeyPanel.BackColor = System.Drawing.Color.LightCyan
        Me.ShortCutKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ShortCutKeyPanel.Controls.Add(Me.StepForwardShortCutComboBox)
        Me.ShortCutKeyPanel.Controls.Add(Me.StepBackShortCutComboBox)
        Me.ShortCutKeyPanel.Controls.Add(Me.Label43)
        Me.ShortCutKeyPanel.Controls.Add(Me.Label42)
        Me.ShortCutKeyPanel.Controls.Add(Me.Label41)
        Me.ShortCutKeyPanel.Controls.Add(Me.Label40)
        Me.ShortCutKeyPanel.Controls.Add(Me.BackShortCutComboBox)
        Me.ShortCutKeyPanel.Controls.Add(Me.NextShortCutComboBox)
        Me.ShortCutKeyPanel.Controls.Add(Me.PlayShortCutComboBox)
        Me.ShortCutKeyPanel.Controls.Add(Me.Label39)
        Me.ShortCutKeyPanel.Controls.Add(Me.Label38)
        Me.ShortCutKeyPanel.Controls.Add(Me.Label37)
        Me.ShortCutKeyPanel.Controls.Add(Me.Label36)
        Me.ShortCutKeyPanel.Location = New System.Drawing.Point(10, 350)
        Me.ShortCutKeyPanel.Name = "ShortCutKeyPanel"
        Me.ShortCutKeyPanel.Size = New System.Drawing.Size(260, 220)
        Me.ShortCutKeyPanel.TabIndex = 6
        Me.ShortCutKeyPanel.Visible = False
        '
        'StepForwardShortCutComboBox
        '
        Me.StepForwardShortCutComboBox.FormattingEnabled = True
        Me.StepForwardShortCutComboBox.Location = New System.Drawing.Point(190, 175)
        Me.StepForwardShortCutComboBox.Name = "StepForwardShortCutComboBox"
        Me.StepForwardShortCutComboBox.Size = New System.Drawing.Size(49, 21)
        Me.StepForwardShortCutComboBox.TabIndex = 12
        '
        'StepBackShortCutComboBox
        '
        Me.StepBackShortCutComboBox.FormattingEnabled = True
        Me.StepBackShortCutComboBox.Location = New System.Drawing.Point(190, 135)
        Me.StepBackShortCutComboBox.Name = "StepBackShortCutComboBox"
        Me.StepBackShortCutComboBox.Size = New System.Drawing.Size(49, 21)
        Me.StepBackShortCutComboBox.TabIndex = 11
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(2, 195)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(239, 15)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "Steps the lesson forward a few seconds."
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(22, 155)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(222, 15)
        Me.Label42.TabIndex = 9
        Me.Label42.Text = "Steps the lesson back a few seconds."
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(1, 175)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(188, 19)
        Me.Label41.TabIndex = 8
        Me.Label41.Text = "Step Forward - Alt key +"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(26, 135)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(163, 19)
        Me.Label40.TabIndex = 7
        Me.Label40.Text = "Step Back - Alt key +"
        '
        'BackShortCutComboBox
        '
        Me.BackShortCutComboBox.FormattingEnabled = True
        Me.BackShortCutComboBox.Location = New System.Drawing.Point(190, 105)
        Me.BackShortCutComboBox.Name = "BackShortCutComboBox"
        Me.BackShortCutComboBox.Size = New System.Drawing.Size(49, 21)
        Me.BackShortCutComboBox.TabIndex = 6
        '
        'NextShortCutComboBox
        '
        Me.NextShortCutComboBox.FormattingEnabled = True
        Me.NextShortCutComboBox.Location = New System.Drawing.Point(190, 75)
        Me.NextShortCutComboBox.Name = "NextShortCutComboBox"
        Me.NextShortCutComboBox.Size = New System.Drawing.Size(49, 21)
        Me.NextShortCutComboBox.TabIndex = 5
        '
        'PlayShortCutComboBox
        '
        Me.PlayShortCutComboBox.FormattingEnabled = True
        Me.PlayShortCutComboBox.Location = New System.Drawing.Point(190, 45)
        Me.PlayShortCutComboBox.Name = "PlayShortCutComboBox"
        Me.PlayShortCutComboBox.Size = New System.Drawing.Size(49, 21)
        Me.PlayShortCutComboBox.TabIndex = 4
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(9, 105)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(180, 19)
        Me.Label39.TabIndex = 3
        Me.Label39.Text = "Back Button - Alt key +"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(13, 75)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(176, 19)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Next Button - Alt key +"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(18, 45)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(170, 19)
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "Play/Pause - Alt key +"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(59, 9)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(142, 22)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Shortcut Keys"
        '
        'ShortCutKeyButton
        '
        Me.ShortCutKeyButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShortCutKeyButton.Image = My.Resources.Resources.ShortcutKeys
        Me.ShortCutKeyButton.Location = New System.Drawing.Point(7, 570)
        Me.ShortCutKeyButton.Name = "ShortCutKeyButton"
        Me.ShortCutKeyButton.Size = New System.Drawing.Size(95, 20)
        Me.ShortCutKeyButton.TabIndex = 5
        Me.ShortCutKeyButton.TabStop = False
        Me.ShortCutKeyButton.Visible = False
        '
        'StartCourseLabel
        '
        Me.StartCourseLabel.AutoSize = True
        Me.StartCourseLabel.BackColor = System.Drawing.Color.White
        Me.StartCourseLabel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartCourseLabel.Location = New System.Drawing.Point(197, 450)
        Me.StartCourseLabel.Name = "StartCourseLabel"
        Me.StartCourseLabel.Size = New System.Drawing.Size(629, 48)
        Me.StartCourseLabel.TabIndex = 1
        Me.StartCourseLabel.Text = "If you have your Inventor 2020 Accelerated Productivity USB, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "insert it before clicking" &
    " ""Start the Course."""
        Me.StartCourseLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.StartCourseLabel.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Size = New System.Drawing.Size(1017, 622)
        Me.WebBrowser1.TabIndex = 0
        '
        'RegistrationPanel
        '
        Me.RegistrationPanel.BackColor = System.Drawing.Color.Teal
        Me.RegistrationPanel.Controls.Add(Me.RegistrationOptionsPanel)
        Me.RegistrationPanel.Location = New System.Drawing.Point(0, 0)
        Me.RegistrationPanel.Name = "RegistrationPanel"
        Me.RegistrationPanel.Size = New System.Drawing.Size(1017, 622)
        Me.RegistrationPanel.TabIndex = 4
        Me.RegistrationPanel.Visible = False
        '
        'RegistrationOptionsPanel
        '
        Me.RegistrationOptionsPanel.Controls.Add(Me.AutomaticRegistrationPanel)
        Me.RegistrationOptionsPanel.Controls.Add(Me.RadioButton2)
        Me.RegistrationOptionsPanel.Controls.Add(Me.RadioButton1)
        Me.RegistrationOptionsPanel.Controls.Add(Me.Label6)
        Me.RegistrationOptionsPanel.Controls.Add(Me.Label5)
        Me.RegistrationOptionsPanel.Controls.Add(Me.Label4)
        Me.RegistrationOptionsPanel.Controls.Add(Me.Label3)
        Me.RegistrationOptionsPanel.Controls.Add(Me.Label2)
        Me.RegistrationOptionsPanel.Controls.Add(Me.Label35)
        Me.RegistrationOptionsPanel.Location = New System.Drawing.Point(0, 0)
        Me.RegistrationOptionsPanel.Name = "RegistrationOptionsPanel"
        Me.RegistrationOptionsPanel.Size = New System.Drawing.Size(1017, 622)
        Me.RegistrationOptionsPanel.TabIndex = 0
        Me.RegistrationOptionsPanel.Visible = False
        '
        'AutomaticRegistrationPanel
        '
        Me.AutomaticRegistrationPanel.Controls.Add(Me.EmailRegistrationPanel)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.CompanyComboBox)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.EmailAddressComboBox)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.LastNameComboBox)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.FirstNameComboBox)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label18)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label17)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label16)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label15)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label14)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label13)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.ValidKeyLabel)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label12)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label11)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.ProdKeyComboBox4)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.ProdKeyComboBox3)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.ProdKeyComboBox2)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.ProdKeyComboBox1)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label10)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label9)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label8)
        Me.AutomaticRegistrationPanel.Controls.Add(Me.Label7)
        Me.AutomaticRegistrationPanel.Location = New System.Drawing.Point(0, 0)
        Me.AutomaticRegistrationPanel.Name = "AutomaticRegistrationPanel"
        Me.AutomaticRegistrationPanel.Size = New System.Drawing.Size(1017, 622)
        Me.AutomaticRegistrationPanel.TabIndex = 8
        Me.AutomaticRegistrationPanel.Visible = False
        '
        'EmailRegistrationPanel
        '
        Me.EmailRegistrationPanel.Controls.Add(Me.CourseKeyCodeComboBox)
        Me.EmailRegistrationPanel.Controls.Add(Me.PleaseWaitLabel)
        Me.EmailRegistrationPanel.Controls.Add(Me.ValidEKeyLabel)
        Me.EmailRegistrationPanel.Controls.Add(Me.LinkLabel1)
        Me.EmailRegistrationPanel.Controls.Add(Me.ValidEAuthCodeLabel)
        Me.EmailRegistrationPanel.Controls.Add(Me.AuthCodeComboBox)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label34)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label33)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label32)
        Me.EmailRegistrationPanel.Controls.Add(Me.ProdKeyComboBox4E)
        Me.EmailRegistrationPanel.Controls.Add(Me.ProdKeyComboBox3E)
        Me.EmailRegistrationPanel.Controls.Add(Me.ProdKeyComboBox2E)
        Me.EmailRegistrationPanel.Controls.Add(Me.ProdKeyComboBox1E)
        Me.EmailRegistrationPanel.Controls.Add(Me.InstallCodeViewComboBox)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label31)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label30)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label29)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label28)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label27)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label26)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label25)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label24)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label23)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label22)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label21)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label20)
        Me.EmailRegistrationPanel.Controls.Add(Me.Label19)
        Me.EmailRegistrationPanel.Location = New System.Drawing.Point(0, 0)
        Me.EmailRegistrationPanel.Name = "EmailRegistrationPanel"
        Me.EmailRegistrationPanel.Size = New System.Drawing.Size(1017, 622)
        Me.EmailRegistrationPanel.TabIndex = 23
        Me.EmailRegistrationPanel.Visible = False
        '
        'CourseKeyCodeComboBox
        '
        Me.CourseKeyCodeComboBox.FormattingEnabled = True
        Me.CourseKeyCodeComboBox.Location = New System.Drawing.Point(75, 79)
        Me.CourseKeyCodeComboBox.Name = "CourseKeyCodeComboBox"
        Me.CourseKeyCodeComboBox.Size = New System.Drawing.Size(121, 21)
        Me.CourseKeyCodeComboBox.TabIndex = 49
        Me.CourseKeyCodeComboBox.Visible = False
        '
        'PleaseWaitLabel
        '
        Me.PleaseWaitLabel.AutoSize = True
        Me.PleaseWaitLabel.BackColor = System.Drawing.Color.Transparent
        Me.PleaseWaitLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PleaseWaitLabel.Location = New System.Drawing.Point(447, 362)
        Me.PleaseWaitLabel.Name = "PleaseWaitLabel"
        Me.PleaseWaitLabel.Size = New System.Drawing.Size(130, 22)
        Me.PleaseWaitLabel.TabIndex = 48
        Me.PleaseWaitLabel.Text = "Please Wait..."
        Me.PleaseWaitLabel.Visible = False
        '
        'ValidEKeyLabel
        '
        Me.ValidEKeyLabel.AutoSize = True
        Me.ValidEKeyLabel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValidEKeyLabel.ForeColor = System.Drawing.Color.White
        Me.ValidEKeyLabel.Location = New System.Drawing.Point(460, 461)
        Me.ValidEKeyLabel.Name = "ValidEKeyLabel"
        Me.ValidEKeyLabel.Size = New System.Drawing.Size(276, 24)
        Me.ValidEKeyLabel.TabIndex = 26
        Me.ValidEKeyLabel.Text = "This is not a valid key!"
        Me.ValidEKeyLabel.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Cyan
        Me.LinkLabel1.Location = New System.Drawing.Point(466, 259)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(305, 24)
        Me.LinkLabel1.TabIndex = 25
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "support@courseware.example"
        '
        'ValidEAuthCodeLabel
        '
        Me.ValidEAuthCodeLabel.AutoSize = True
        Me.ValidEAuthCodeLabel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValidEAuthCodeLabel.ForeColor = System.Drawing.Color.White
        Me.ValidEAuthCodeLabel.Location = New System.Drawing.Point(339, 515)
        Me.ValidEAuthCodeLabel.Name = "ValidEAuthCodeLabel"
        Me.ValidEAuthCodeLabel.Size = New System.Drawing.Size(275, 24)
        Me.ValidEAuthCodeLabel.TabIndex = 22
        Me.ValidEAuthCodeLabel.Text = "Invalid Authorization Code"
        Me.ValidEAuthCodeLabel.Visible = False
        '
        'AuthCodeComboBox
        '
        Me.AuthCodeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.AuthCodeComboBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AuthCodeComboBox.FormattingEnabled = True
        Me.AuthCodeComboBox.Location = New System.Drawing.Point(129, 517)
        Me.AuthCodeComboBox.Name = "AuthCodeComboBox"
        Me.AuthCodeComboBox.Size = New System.Drawing.Size(200, 20)
        Me.AuthCodeComboBox.TabIndex = 21
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(369, 460)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(17, 24)
        Me.Label34.TabIndex = 20
        Me.Label34.Text = "-"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(286, 460)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(17, 24)
        Me.Label33.TabIndex = 19
        Me.Label33.Text = "-"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(197, 460)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(17, 24)
        Me.Label32.TabIndex = 18
        Me.Label32.Text = "-"
        '
        'ProdKeyComboBox4E
        '
        Me.ProdKeyComboBox4E.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ProdKeyComboBox4E.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdKeyComboBox4E.FormattingEnabled = True
        Me.ProdKeyComboBox4E.Location = New System.Drawing.Point(384, 462)
        Me.ProdKeyComboBox4E.Name = "ProdKeyComboBox4E"
        Me.ProdKeyComboBox4E.Size = New System.Drawing.Size(65, 20)
        Me.ProdKeyComboBox4E.TabIndex = 17
        '
        'ProdKeyComboBox3E
        '
        Me.ProdKeyComboBox3E.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ProdKeyComboBox3E.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdKeyComboBox3E.FormattingEnabled = True
        Me.ProdKeyComboBox3E.Location = New System.Drawing.Point(301, 462)
        Me.ProdKeyComboBox3E.Name = "ProdKeyComboBox3E"
        Me.ProdKeyComboBox3E.Size = New System.Drawing.Size(65, 20)
        Me.ProdKeyComboBox3E.TabIndex = 16
        '
        'ProdKeyComboBox2E
        '
        Me.ProdKeyComboBox2E.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ProdKeyComboBox2E.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdKeyComboBox2E.FormattingEnabled = True
        Me.ProdKeyComboBox2E.Location = New System.Drawing.Point(218, 462)
        Me.ProdKeyComboBox2E.Name = "ProdKeyComboBox2E"
        Me.ProdKeyComboBox2E.Size = New System.Drawing.Size(65, 20)
        Me.ProdKeyComboBox2E.TabIndex = 15
        '
        'ProdKeyComboBox1E
        '
        Me.ProdKeyComboBox1E.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ProdKeyComboBox1E.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdKeyComboBox1E.FormattingEnabled = True
        Me.ProdKeyComboBox1E.Location = New System.Drawing.Point(129, 462)
        Me.ProdKeyComboBox1E.Name = "ProdKeyComboBox1E"
        Me.ProdKeyComboBox1E.Size = New System.Drawing.Size(65, 20)
        Me.ProdKeyComboBox1E.TabIndex = 14
        '
        'InstallCodeViewComboBox
        '
        Me.InstallCodeViewComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.InstallCodeViewComboBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstallCodeViewComboBox.FormattingEnabled = True
        Me.InstallCodeViewComboBox.Location = New System.Drawing.Point(501, 374)
        Me.InstallCodeViewComboBox.Name = "InstallCodeViewComboBox"
        Me.InstallCodeViewComboBox.Size = New System.Drawing.Size(170, 20)
        Me.InstallCodeViewComboBox.TabIndex = 13
        Me.InstallCodeViewComboBox.Text = "G9999-K9999-M9999"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(125, 490)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(870, 24)
        Me.Label31.TabIndex = 12
        Me.Label31.Text = "Copy the Authorization Code from the email into the following cell and then click " &
    "Next."
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(125, 436)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(529, 24)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "When we reply to your email, enter the Product Key."
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(166, 373)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(335, 24)
        Me.Label29.TabIndex = 10
        Me.Label29.Text = "- Your Installation Code, which is"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(166, 349)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(276, 24)
        Me.Label28.TabIndex = 9
        Me.Label28.Text = "- Your First and Last Name"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(166, 325)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(733, 24)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "- The Product Key, which was emailed to you or on the back of the case."
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(125, 283)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(841, 24)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "We will respond to your email within 2 business days with your Authorization Code."
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(764, 259)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(16, 24)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "."
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(125, 259)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(342, 24)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Send the following information to"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(125, 218)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(131, 24)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "the Internet."
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(125, 194)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(727, 24)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Use this method of registering only if this computer is not connected to"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(125, 158)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(536, 24)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "2 business days to receive your Authorization Code."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(125, 134)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(754, 24)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Email Registration is slower than Automatic Registration.  It can take up to"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(336, 60)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(343, 42)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Email Registration"
        '
        'CompanyComboBox
        '
        Me.CompanyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.CompanyComboBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyComboBox.FormattingEnabled = True
        Me.CompanyComboBox.Location = New System.Drawing.Point(300, 365)
        Me.CompanyComboBox.Name = "CompanyComboBox"
        Me.CompanyComboBox.Size = New System.Drawing.Size(450, 25)
        Me.CompanyComboBox.TabIndex = 20
        Me.CompanyComboBox.Text = "Optional"
        '
        'EmailAddressComboBox
        '
        Me.EmailAddressComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.EmailAddressComboBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmailAddressComboBox.FormattingEnabled = True
        Me.EmailAddressComboBox.Location = New System.Drawing.Point(300, 335)
        Me.EmailAddressComboBox.Name = "EmailAddressComboBox"
        Me.EmailAddressComboBox.Size = New System.Drawing.Size(450, 25)
        Me.EmailAddressComboBox.TabIndex = 19
        '
        'LastNameComboBox
        '
        Me.LastNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.LastNameComboBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastNameComboBox.FormattingEnabled = True
        Me.LastNameComboBox.Location = New System.Drawing.Point(300, 305)
        Me.LastNameComboBox.Name = "LastNameComboBox"
        Me.LastNameComboBox.Size = New System.Drawing.Size(450, 25)
        Me.LastNameComboBox.TabIndex = 18
        '
        'FirstNameComboBox
        '
        Me.FirstNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.FirstNameComboBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstNameComboBox.FormattingEnabled = True
        Me.FirstNameComboBox.Location = New System.Drawing.Point(300, 275)
        Me.FirstNameComboBox.Name = "FirstNameComboBox"
        Me.FirstNameComboBox.Size = New System.Drawing.Size(450, 25)
        Me.FirstNameComboBox.TabIndex = 17
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(225, 396)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(576, 24)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Your information will only be used to register the course."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(125, 360)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(113, 24)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Company:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(125, 330)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(170, 24)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Email Address:*"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(125, 300)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(132, 24)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Last Name:*"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(125, 270)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(133, 24)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "First Name:*"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(125, 235)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(389, 24)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Please fill in the following information."
        '
        'ValidKeyLabel
        '
        Me.ValidKeyLabel.AutoSize = True
        Me.ValidKeyLabel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValidKeyLabel.ForeColor = System.Drawing.Color.White
        Me.ValidKeyLabel.Location = New System.Drawing.Point(472, 184)
        Me.ValidKeyLabel.Name = "ValidKeyLabel"
        Me.ValidKeyLabel.Size = New System.Drawing.Size(285, 24)
        Me.ValidKeyLabel.TabIndex = 10
        Me.ValidKeyLabel.Text = "Product Key Validation Text"
        Me.ValidKeyLabel.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(369, 183)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 24)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(286, 183)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 24)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "-"
        '
        'ProdKeyComboBox4
        '
        Me.ProdKeyComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ProdKeyComboBox4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdKeyComboBox4.FormattingEnabled = True
        Me.ProdKeyComboBox4.Location = New System.Drawing.Point(384, 185)
        Me.ProdKeyComboBox4.Name = "ProdKeyComboBox4"
        Me.ProdKeyComboBox4.Size = New System.Drawing.Size(65, 20)
        Me.ProdKeyComboBox4.TabIndex = 7
        '
        'ProdKeyComboBox3
        '
        Me.ProdKeyComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ProdKeyComboBox3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdKeyComboBox3.FormattingEnabled = True
        Me.ProdKeyComboBox3.Location = New System.Drawing.Point(301, 185)
        Me.ProdKeyComboBox3.Name = "ProdKeyComboBox3"
        Me.ProdKeyComboBox3.Size = New System.Drawing.Size(65, 20)
        Me.ProdKeyComboBox3.TabIndex = 6
        '
        'ProdKeyComboBox2
        '
        Me.ProdKeyComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ProdKeyComboBox2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdKeyComboBox2.FormattingEnabled = True
        Me.ProdKeyComboBox2.Location = New System.Drawing.Point(218, 185)
        Me.ProdKeyComboBox2.Name = "ProdKeyComboBox2"
        Me.ProdKeyComboBox2.Size = New System.Drawing.Size(65, 20)
        Me.ProdKeyComboBox2.TabIndex = 5
        '
        'ProdKeyComboBox1
        '
        Me.ProdKeyComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.ProdKeyComboBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProdKeyComboBox1.FormattingEnabled = True
        Me.ProdKeyComboBox1.Location = New System.Drawing.Point(129, 185)
        Me.ProdKeyComboBox1.Name = "ProdKeyComboBox1"
        Me.ProdKeyComboBox1.Size = New System.Drawing.Size(65, 20)
        Me.ProdKeyComboBox1.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(197, 183)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 24)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "-"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(125, 158)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(329, 24)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "on the back of the course case."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(125, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(611, 24)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Enter the Product Key that was emailed to  you or is located"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(294, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(426, 42)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Automatic Registration"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(160, 338)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(160, 178)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(14, 13)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(264, 372)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(653, 24)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Use this option if this computer is not connected to the Internet."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(262, 213)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(390, 24)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Requires a connection to the Internet."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(189, 331)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(259, 32)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Email Registration"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(189, 171)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(319, 32)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Automatic Registration"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(302, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(376, 44)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Course Registration"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(276, 550)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(463, 24)
        Me.Label35.TabIndex = 9
        Me.Label35.Text = "Note: Registered courses are nonrefundable."
        '
        'ScreenPanel
        '
        Me.ScreenPanel.Controls.Add(Me.Player1)
        Me.ScreenPanel.Location = New System.Drawing.Point(0, 0)
        Me.ScreenPanel.Name = "ScreenPanel"
        Me.ScreenPanel.Size = New System.Drawing.Size(1017, 622)
        Me.ScreenPanel.TabIndex = 49
        '
        'Player1
        '
        Me.Player1.Enabled = True
        Me.Player1.Location = New System.Drawing.Point(0, 0)
        Me.Player1.Name = "Player1"
        Me.Player1.OcxState = CType(resources.GetObject("Player1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Player1.Size = New System.Drawing.Size(1017, 622)
        Me.Player1.TabIndex = 0
        '
        'LLHTMLComboBox15
        '
        Me.LLHTMLComboBox15.FormattingEnabled = True
        Me.LLHTMLComboBox15.Location = New System.Drawing.Point(1125, 672)
        Me.LLHTMLComboBox15.Name = "LLHTMLComboBox15"
        Me.LLHTMLComboBox15.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox15.TabIndex = 83
        Me.LLHTMLComboBox15.Visible = False
        '
        'LLHTMLComboBox14
        '
        Me.LLHTMLComboBox14.FormattingEnabled = True
        Me.LLHTMLComboBox14.Location = New System.Drawing.Point(1125, 640)
        Me.LLHTMLComboBox14.Name = "LLHTMLComboBox14"
        Me.LLHTMLComboBox14.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox14.TabIndex = 82
        Me.LLHTMLComboBox14.Visible = False
        '
        'LLHTMLComboBox13
        '
        Me.LLHTMLComboBox13.FormattingEnabled = True
        Me.LLHTMLComboBox13.Location = New System.Drawing.Point(1125, 614)
        Me.LLHTMLComboBox13.Name = "LLHTMLComboBox13"
        Me.LLHTMLComboBox13.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox13.TabIndex = 81
        Me.LLHTMLComboBox13.Visible = False
        '
        'LLHTMLComboBox12
        '
        Me.LLHTMLComboBox12.FormattingEnabled = True
        Me.LLHTMLComboBox12.Location = New System.Drawing.Point(1125, 587)
        Me.LLHTMLComboBox12.Name = "LLHTMLComboBox12"
        Me.LLHTMLComboBox12.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox12.TabIndex = 80
        Me.LLHTMLComboBox12.Visible = False
        '
        'LLHTMLComboBox11
        '
        Me.LLHTMLComboBox11.FormattingEnabled = True
        Me.LLHTMLComboBox11.Location = New System.Drawing.Point(1125, 554)
        Me.LLHTMLComboBox11.Name = "LLHTMLComboBox11"
        Me.LLHTMLComboBox11.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox11.TabIndex = 79
        Me.LLHTMLComboBox11.Visible = False
        '
        'LLHTMLComboBox10
        '
        Me.LLHTMLComboBox10.FormattingEnabled = True
        Me.LLHTMLComboBox10.Location = New System.Drawing.Point(1125, 520)
        Me.LLHTMLComboBox10.Name = "LLHTMLComboBox10"
        Me.LLHTMLComboBox10.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox10.TabIndex = 78
        Me.LLHTMLComboBox10.Visible = False
        '
        'LLHTMLComboBox9
        '
        Me.LLHTMLComboBox9.FormattingEnabled = True
        Me.LLHTMLComboBox9.Location = New System.Drawing.Point(1125, 493)
        Me.LLHTMLComboBox9.Name = "LLHTMLComboBox9"
        Me.LLHTMLComboBox9.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox9.TabIndex = 77
        Me.LLHTMLComboBox9.Visible = False
        '
        'LLHTMLComboBox8
        '
        Me.LLHTMLComboBox8.FormattingEnabled = True
        Me.LLHTMLComboBox8.Location = New System.Drawing.Point(1125, 463)
        Me.LLHTMLComboBox8.Name = "LLHTMLComboBox8"
        Me.LLHTMLComboBox8.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox8.TabIndex = 76
        Me.LLHTMLComboBox8.Visible = False
        '
        'LLHTMLComboBox
        '
        Me.LLHTMLComboBox.FormattingEnabled = True
        Me.LLHTMLComboBox.Location = New System.Drawing.Point(1106, 659)
        Me.LLHTMLComboBox.Name = "LLHTMLComboBox"
        Me.LLHTMLComboBox.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox.TabIndex = 75
        Me.LLHTMLComboBox.Visible = False
        '
        'MasterIndexComboBox
        '
        Me.MasterIndexComboBox.FormattingEnabled = True
        Me.MasterIndexComboBox.Location = New System.Drawing.Point(1050, 359)
        Me.MasterIndexComboBox.Name = "MasterIndexComboBox"
        Me.MasterIndexComboBox.Size = New System.Drawing.Size(79, 21)
        Me.MasterIndexComboBox.TabIndex = 74
        Me.MasterIndexComboBox.Visible = False
        '
        'LLHTMLComboBox7
        '
        Me.LLHTMLComboBox7.FormattingEnabled = True
        Me.LLHTMLComboBox7.Location = New System.Drawing.Point(1105, 632)
        Me.LLHTMLComboBox7.Name = "LLHTMLComboBox7"
        Me.LLHTMLComboBox7.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox7.TabIndex = 73
        Me.LLHTMLComboBox7.Visible = False
        '
        'LLHTMLComboBox6
        '
        Me.LLHTMLComboBox6.FormattingEnabled = True
        Me.LLHTMLComboBox6.Location = New System.Drawing.Point(1105, 601)
        Me.LLHTMLComboBox6.Name = "LLHTMLComboBox6"
        Me.LLHTMLComboBox6.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox6.TabIndex = 72
        Me.LLHTMLComboBox6.Visible = False
        '
        'LLHTMLComboBox5
        '
        Me.LLHTMLComboBox5.FormattingEnabled = True
        Me.LLHTMLComboBox5.Location = New System.Drawing.Point(1105, 568)
        Me.LLHTMLComboBox5.Name = "LLHTMLComboBox5"
        Me.LLHTMLComboBox5.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox5.TabIndex = 71
        Me.LLHTMLComboBox5.Visible = False
        '
        'LLHTMLComboBox4
        '
        Me.LLHTMLComboBox4.FormattingEnabled = True
        Me.LLHTMLComboBox4.Location = New System.Drawing.Point(1105, 536)
        Me.LLHTMLComboBox4.Name = "LLHTMLComboBox4"
        Me.LLHTMLComboBox4.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox4.TabIndex = 70
        Me.LLHTMLComboBox4.Visible = False
        '
        'LLHTMLComboBox3
        '
        Me.LLHTMLComboBox3.FormattingEnabled = True
        Me.LLHTMLComboBox3.Location = New System.Drawing.Point(1105, 504)
        Me.LLHTMLComboBox3.Name = "LLHTMLComboBox3"
        Me.LLHTMLComboBox3.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox3.TabIndex = 69
        Me.LLHTMLComboBox3.Visible = False
        '
        'LLHTMLComboBox2
        '
        Me.LLHTMLComboBox2.FormattingEnabled = True
        Me.LLHTMLComboBox2.Location = New System.Drawing.Point(1105, 474)
        Me.LLHTMLComboBox2.Name = "LLHTMLComboBox2"
        Me.LLHTMLComboBox2.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox2.TabIndex = 68
        Me.LLHTMLComboBox2.Visible = False
        '
        'LLHTMLComboBox1
        '
        Me.LLHTMLComboBox1.FormattingEnabled = True
        Me.LLHTMLComboBox1.Location = New System.Drawing.Point(1105, 443)
        Me.LLHTMLComboBox1.Name = "LLHTMLComboBox1"
        Me.LLHTMLComboBox1.Size = New System.Drawing.Size(172, 21)
        Me.LLHTMLComboBox1.TabIndex = 65
        Me.LLHTMLComboBox1.Visible = False
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Location = New System.Drawing.Point(1156, 324)
        Me.WebBrowser2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.ScriptErrorsSuppressed = True
        Me.WebBrowser2.Size = New System.Drawing.Size(97, 91)
        Me.WebBrowser2.TabIndex = 67
        Me.WebBrowser2.Visible = False
        '
        'SuperMasterComboBox
        '
        Me.SuperMasterComboBox.FormattingEnabled = True
        Me.SuperMasterComboBox.Location = New System.Drawing.Point(1156, 224)
        Me.SuperMasterComboBox.Name = "SuperMasterComboBox"
        Me.SuperMasterComboBox.Size = New System.Drawing.Size(121, 21)
        Me.SuperMasterComboBox.TabIndex = 66
        Me.SuperMasterComboBox.Visible = False
        '
        'CourseNameComboBox
        '
        Me.CourseNameComboBox.FormattingEnabled = True
        Me.CourseNameComboBox.Location = New System.Drawing.Point(1156, 195)
        Me.CourseNameComboBox.Name = "CourseNameComboBox"
        Me.CourseNameComboBox.Size = New System.Drawing.Size(121, 21)
        Me.CourseNameComboBox.TabIndex = 64
        Me.CourseNameComboBox.Visible = False
        '
        'SoundPlayer
        '
        Me.SoundPlayer.Enabled = True
        Me.SoundPlayer.Location = New System.Drawing.Point(1085, 269)
        Me.SoundPlayer.Name = "SoundPlayer"
        Me.SoundPlayer.OcxState = CType(resources.GetObject("SoundPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SoundPlayer.Size = New System.Drawing.Size(234, 44)
        Me.SoundPlayer.TabIndex = 63
        Me.SoundPlayer.Visible = False
        '
        'FileSizeComboBox
        '
        Me.FileSizeComboBox.FormattingEnabled = True
        Me.FileSizeComboBox.Location = New System.Drawing.Point(1156, 168)
        Me.FileSizeComboBox.Name = "FileSizeComboBox"
        Me.FileSizeComboBox.Size = New System.Drawing.Size(121, 21)
        Me.FileSizeComboBox.TabIndex = 62
        Me.FileSizeComboBox.Visible = False
        '
        'SettingsComboBox
        '
        Me.SettingsComboBox.FormattingEnabled = True
        Me.SettingsComboBox.Location = New System.Drawing.Point(1156, 144)
        Me.SettingsComboBox.Name = "SettingsComboBox"
        Me.SettingsComboBox.Size = New System.Drawing.Size(121, 21)
        Me.SettingsComboBox.TabIndex = 61
        Me.SettingsComboBox.Visible = False
        '
        'LoadingComboBox
        '
        Me.LoadingComboBox.FormattingEnabled = True
        Me.LoadingComboBox.Location = New System.Drawing.Point(1156, 120)
        Me.LoadingComboBox.Name = "LoadingComboBox"
        Me.LoadingComboBox.Size = New System.Drawing.Size(121, 21)
        Me.LoadingComboBox.TabIndex = 60
        Me.LoadingComboBox.Visible = False
        '
        'InstallCodeComboBox
        '
        Me.InstallCodeComboBox.FormattingEnabled = True
        Me.InstallCodeComboBox.Location = New System.Drawing.Point(1156, 93)
        Me.InstallCodeComboBox.Name = "InstallCodeComboBox"
        Me.InstallCodeComboBox.Size = New System.Drawing.Size(121, 21)
        Me.InstallCodeComboBox.TabIndex = 59
        Me.InstallCodeComboBox.Visible = False
        '
        'MasterHistoryComboBox
        '
        Me.MasterHistoryComboBox.FormattingEnabled = True
        Me.MasterHistoryComboBox.Location = New System.Drawing.Point(1156, 66)
        Me.MasterHistoryComboBox.Name = "MasterHistoryComboBox"
        Me.MasterHistoryComboBox.Size = New System.Drawing.Size(121, 21)
        Me.MasterHistoryComboBox.TabIndex = 58
        Me.MasterHistoryComboBox.Visible = False
        '
        'MasterComboBox
        '
        Me.MasterComboBox.FormattingEnabled = True
        Me.MasterComboBox.Location = New System.Drawing.Point(1156, 39)
        Me.MasterComboBox.Name = "MasterComboBox"
        Me.MasterComboBox.Size = New System.Drawing.Size(121, 21)
        Me.MasterComboBox.TabIndex = 57
        Me.MasterComboBox.Visible = False
        '
        'EncComboBox
        '
        Me.EncComboBox.FormattingEnabled = True
        Me.EncComboBox.Location = New System.Drawing.Point(1156, 12)
        Me.EncComboBox.Name = "EncComboBox"
        Me.EncComboBox.Size = New System.Drawing.Size(121, 21)
        Me.EncComboBox.TabIndex = 56
        Me.EncComboBox.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1047, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'LessonsButtonTimer
        '
        Me.LessonsButtonTimer.Interval = 150
        '
        'NextButtonTimer
        '
        Me.NextButtonTimer.Interval = 150
        '
        'VerticalLine2
        '
        Me.VerticalLine2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.VerticalLine2.Location = New System.Drawing.Point(1012, 0)
        Me.VerticalLine2.Name = "VerticalLine2"
        Me.VerticalLine2.Size = New System.Drawing.Size(5, 622)
        Me.VerticalLine2.TabIndex = 90
        Me.VerticalLine2.TabStop = False
        Me.VerticalLine2.Visible = False
        '
        'VerticalLine1
        '
        Me.VerticalLine1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.VerticalLine1.Location = New System.Drawing.Point(0, 0)
        Me.VerticalLine1.Name = "VerticalLine1"
        Me.VerticalLine1.Size = New System.Drawing.Size(5, 622)
        Me.VerticalLine1.TabIndex = 89
        Me.VerticalLine1.TabStop = False
        Me.VerticalLine1.Visible = False
        '
        'HorizontalLine2
        '
        Me.HorizontalLine2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.HorizontalLine2.Location = New System.Drawing.Point(0, 622)
        Me.HorizontalLine2.Name = "HorizontalLine2"
        Me.HorizontalLine2.Size = New System.Drawing.Size(1017, 5)
        Me.HorizontalLine2.TabIndex = 88
        Me.HorizontalLine2.TabStop = False
        Me.HorizontalLine2.Visible = False
        '
        'HorizontalLine1
        '
        Me.HorizontalLine1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.HorizontalLine1.Location = New System.Drawing.Point(0, 0)
        Me.HorizontalLine1.Name = "HorizontalLine1"
        Me.HorizontalLine1.Size = New System.Drawing.Size(1015, 5)
        Me.HorizontalLine1.TabIndex = 87
        Me.HorizontalLine1.TabStop = False
        Me.HorizontalLine1.Visible = False
        '
        'EmailRegNextButtonPictureBox
        '
        Me.EmailRegNextButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EmailRegNextButtonPictureBox.Image = My.Resources.Resources.NextRegUp
        Me.EmailRegNextButtonPictureBox.Location = New System.Drawing.Point(592, 542)
        Me.EmailRegNextButtonPictureBox.Name = "EmailRegNextButtonPictureBox"
        Me.EmailRegNextButtonPictureBox.Size = New System.Drawing.Size(100, 38)
        Me.EmailRegNextButtonPictureBox.TabIndex = 86
        Me.EmailRegNextButtonPictureBox.TabStop = False
        Me.EmailRegNextButtonPictureBox.Visible = False
        '
        'EmailRegBackButtonPictureBox
        '
        Me.EmailRegBackButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EmailRegBackButtonPictureBox.Image = My.Resources.Resources.BackRegUp
        Me.EmailRegBackButtonPictureBox.Location = New System.Drawing.Point(457, 542)
        Me.EmailRegBackButtonPictureBox.Name = "EmailRegBackButtonPictureBox"
        Me.EmailRegBackButtonPictureBox.Size = New System.Drawing.Size(100, 38)
        Me.EmailRegBackButtonPictureBox.TabIndex = 85
        Me.EmailRegBackButtonPictureBox.TabStop = False
        Me.EmailRegBackButtonPictureBox.Visible = False
        '
        'HideControlsButtonPictureBox
        '
        Me.HideControlsButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HideControlsButtonPictureBox.Image = My.Resources.Resources.HideControlsButtonUp
        Me.HideControlsButtonPictureBox.Location = New System.Drawing.Point(0, 0)
        Me.HideControlsButtonPictureBox.Name = "HideControlsButtonPictureBox"
        Me.HideControlsButtonPictureBox.Size = New System.Drawing.Size(100, 20)
        Me.HideControlsButtonPictureBox.TabIndex = 84
        Me.HideControlsButtonPictureBox.TabStop = False
        '
        'AutoRegNextButtonPictureBox
        '
        Me.AutoRegNextButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AutoRegNextButtonPictureBox.Image = My.Resources.Resources.NextRegUp
        Me.AutoRegNextButtonPictureBox.Location = New System.Drawing.Point(457, 439)
        Me.AutoRegNextButtonPictureBox.Name = "AutoRegNextButtonPictureBox"
        Me.AutoRegNextButtonPictureBox.Size = New System.Drawing.Size(100, 38)
        Me.AutoRegNextButtonPictureBox.TabIndex = 5
        Me.AutoRegNextButtonPictureBox.TabStop = False
        Me.AutoRegNextButtonPictureBox.Visible = False
        '
        'StartTheCourseButtonPictureBox
        '
        Me.StartTheCourseButtonPictureBox.BackgroundImage = My.Resources.Resources.StartTheCourseUp
        Me.StartTheCourseButtonPictureBox.Location = New System.Drawing.Point(407, 395)
        Me.StartTheCourseButtonPictureBox.Name = "StartTheCourseButtonPictureBox"
        Me.StartTheCourseButtonPictureBox.Size = New System.Drawing.Size(200, 38)
        Me.StartTheCourseButtonPictureBox.TabIndex = 4
        Me.StartTheCourseButtonPictureBox.TabStop = False
        Me.StartTheCourseButtonPictureBox.Visible = False
        '
        'RegNextButtonPictureBox
        '
        Me.RegNextButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RegNextButtonPictureBox.Image = My.Resources.Resources.NextRegUp
        Me.RegNextButtonPictureBox.Location = New System.Drawing.Point(457, 479)
        Me.RegNextButtonPictureBox.Name = "RegNextButtonPictureBox"
        Me.RegNextButtonPictureBox.Size = New System.Drawing.Size(100, 38)
        Me.RegNextButtonPictureBox.TabIndex = 7
        Me.RegNextButtonPictureBox.TabStop = False
        Me.RegNextButtonPictureBox.Visible = False
        '
        'AutoRegWebBackButtonPictureBox
        '
        Me.AutoRegWebBackButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AutoRegWebBackButtonPictureBox.Image = My.Resources.Resources.BackRegUp
        Me.AutoRegWebBackButtonPictureBox.Location = New System.Drawing.Point(457, 439)
        Me.AutoRegWebBackButtonPictureBox.Name = "AutoRegWebBackButtonPictureBox"
        Me.AutoRegWebBackButtonPictureBox.Size = New System.Drawing.Size(100, 38)
        Me.AutoRegWebBackButtonPictureBox.TabIndex = 6
        Me.AutoRegWebBackButtonPictureBox.TabStop = False
        Me.AutoRegWebBackButtonPictureBox.Visible = False
        '
        'AutoRegBackButtonPictureBox
        '
        Me.AutoRegBackButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AutoRegBackButtonPictureBox.Image = My.Resources.Resources.BackRegUp
        Me.AutoRegBackButtonPictureBox.Location = New System.Drawing.Point(457, 483)
        Me.AutoRegBackButtonPictureBox.Name = "AutoRegBackButtonPictureBox"
        Me.AutoRegBackButtonPictureBox.Size = New System.Drawing.Size(100, 38)
        Me.AutoRegBackButtonPictureBox.TabIndex = 8
        Me.AutoRegBackButtonPictureBox.TabStop = False
        Me.AutoRegBackButtonPictureBox.Visible = False
        '
        'UpgradeNowButtonImage
        '
        Me.UpgradeNowButtonImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UpgradeNowButtonImage.Image = My.Resources.Resources.UpgradeNowButtonImage
        Me.UpgradeNowButtonImage.Location = New System.Drawing.Point(368, 554)
        Me.UpgradeNowButtonImage.Name = "UpgradeNowButtonImage"
        Me.UpgradeNowButtonImage.Size = New System.Drawing.Size(285, 35)
        Me.UpgradeNowButtonImage.TabIndex = 3
        Me.UpgradeNowButtonImage.TabStop = False
        Me.UpgradeNowButtonImage.Visible = False
        '
        'BackHelp
        '
        Me.BackHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BackHelp.Image = My.Resources.Resources.Back
        Me.BackHelp.Location = New System.Drawing.Point(0, 0)
        Me.BackHelp.Name = "BackHelp"
        Me.BackHelp.Size = New System.Drawing.Size(64, 25)
        Me.BackHelp.TabIndex = 14
        Me.BackHelp.TabStop = False
        '
        'SpeedHelp
        '
        Me.SpeedHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SpeedHelp.Image = My.Resources.Resources.Speed
        Me.SpeedHelp.Location = New System.Drawing.Point(64, 0)
        Me.SpeedHelp.Name = "SpeedHelp"
        Me.SpeedHelp.Size = New System.Drawing.Size(75, 25)
        Me.SpeedHelp.TabIndex = 15
        Me.SpeedHelp.TabStop = False
        '
        'HistoryHelp
        '
        Me.HistoryHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HistoryHelp.Image = My.Resources.Resources.History
        Me.HistoryHelp.Location = New System.Drawing.Point(139, 0)
        Me.HistoryHelp.Name = "HistoryHelp"
        Me.HistoryHelp.Size = New System.Drawing.Size(82, 25)
        Me.HistoryHelp.TabIndex = 16
        Me.HistoryHelp.TabStop = False
        '
        'SearchHelp
        '
        Me.SearchHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SearchHelp.Image = My.Resources.Resources.Search
        Me.SearchHelp.Location = New System.Drawing.Point(221, 0)
        Me.SearchHelp.Name = "SearchHelp"
        Me.SearchHelp.Size = New System.Drawing.Size(82, 25)
        Me.SearchHelp.TabIndex = 17
        Me.SearchHelp.TabStop = False
        '
        'ResetHelp
        '
        Me.ResetHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResetHelp.Image = My.Resources.Resources.Reset
        Me.ResetHelp.Location = New System.Drawing.Point(303, 0)
        Me.ResetHelp.Name = "ResetHelp"
        Me.ResetHelp.Size = New System.Drawing.Size(71, 25)
        Me.ResetHelp.TabIndex = 18
        Me.ResetHelp.TabStop = False
        '
        'FullScreenHelp
        '
        Me.FullScreenHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FullScreenHelp.Image = My.Resources.Resources.FullScreen
        Me.FullScreenHelp.Location = New System.Drawing.Point(374, 0)
        Me.FullScreenHelp.Name = "FullScreenHelp"
        Me.FullScreenHelp.Size = New System.Drawing.Size(120, 25)
        Me.FullScreenHelp.TabIndex = 19
        Me.FullScreenHelp.TabStop = False
        '
        'SupportHelp
        '
        Me.SupportHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SupportHelp.Image = My.Resources.Resources.Support
        Me.SupportHelp.Location = New System.Drawing.Point(494, 0)
        Me.SupportHelp.Name = "SupportHelp"
        Me.SupportHelp.Size = New System.Drawing.Size(92, 25)
        Me.SupportHelp.TabIndex = 20
        Me.SupportHelp.TabStop = False
        '
        'LessonsHelp
        '
        Me.LessonsHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LessonsHelp.Image = My.Resources.Resources.Lessons
        Me.LessonsHelp.Location = New System.Drawing.Point(586, 0)
        Me.LessonsHelp.Name = "LessonsHelp"
        Me.LessonsHelp.Size = New System.Drawing.Size(93, 25)
        Me.LessonsHelp.TabIndex = 21
        Me.LessonsHelp.TabStop = False
        '
        'VolumeHelp
        '
        Me.VolumeHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.VolumeHelp.Image = My.Resources.Resources.Volume
        Me.VolumeHelp.Location = New System.Drawing.Point(679, 0)
        Me.VolumeHelp.Name = "VolumeHelp"
        Me.VolumeHelp.Size = New System.Drawing.Size(86, 25)
        Me.VolumeHelp.TabIndex = 22
        Me.VolumeHelp.TabStop = False
        '
        'NextHelp
        '
        Me.NextHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NextHelp.Image = My.Resources.Resources._Next
        Me.NextHelp.Location = New System.Drawing.Point(765, 0)
        Me.NextHelp.Name = "NextHelp"
        Me.NextHelp.Size = New System.Drawing.Size(62, 25)
        Me.NextHelp.TabIndex = 23
        Me.NextHelp.TabStop = False
        '
        'DownLoadManagerHelp
        '
        Me.DownLoadManagerHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DownLoadManagerHelp.Image = My.Resources.Resources.DownloadManager
        Me.DownLoadManagerHelp.Location = New System.Drawing.Point(827, 0)
        Me.DownLoadManagerHelp.Name = "DownLoadManagerHelp"
        Me.DownLoadManagerHelp.Size = New System.Drawing.Size(188, 25)
        Me.DownLoadManagerHelp.TabIndex = 24
        Me.DownLoadManagerHelp.TabStop = False
        '
        'PostReviewPictureBox
        '
        Me.PostReviewPictureBox.BackgroundImage = My.Resources.Resources.ButtonPostYourReview
        Me.PostReviewPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PostReviewPictureBox.Location = New System.Drawing.Point(797, 547)
        Me.PostReviewPictureBox.Name = "PostReviewPictureBox"
        Me.PostReviewPictureBox.Size = New System.Drawing.Size(116, 66)
        Me.PostReviewPictureBox.TabIndex = 10
        Me.PostReviewPictureBox.TabStop = False
        Me.PostReviewPictureBox.Visible = False
        '
        'SpeedButton
        '
        Me.SpeedButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SpeedButton.Image = My.Resources.Resources.SpeedSliderButtonUp
        Me.SpeedButton.Location = New System.Drawing.Point(270, 28)
        Me.SpeedButton.Name = "SpeedButton"
        Me.SpeedButton.Size = New System.Drawing.Size(15, 15)
        Me.SpeedButton.TabIndex = 28
        Me.SpeedButton.TabStop = False
        '
        'VolumeButton
        '
        Me.VolumeButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.VolumeButton.Image = My.Resources.Resources.VolumeSliderButtonUp
        Me.VolumeButton.Location = New System.Drawing.Point(701, 29)
        Me.VolumeButton.Name = "VolumeButton"
        Me.VolumeButton.Size = New System.Drawing.Size(18, 15)
        Me.VolumeButton.TabIndex = 30
        Me.VolumeButton.TabStop = False
        '
        'VolumeBarImage
        '
        Me.VolumeBarImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.VolumeBarImage.Image = My.Resources.Resources.VolumeSliderUp
        Me.VolumeBarImage.Location = New System.Drawing.Point(649, 26)
        Me.VolumeBarImage.Name = "VolumeBarImage"
        Me.VolumeBarImage.Size = New System.Drawing.Size(140, 23)
        Me.VolumeBarImage.TabIndex = 26
        Me.VolumeBarImage.TabStop = False
        '
        'NextButton
        '
        Me.NextButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NextButton.Image = My.Resources.Resources.NextUp
        Me.NextButton.Location = New System.Drawing.Point(784, 17)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(60, 40)
        Me.NextButton.TabIndex = 40
        Me.NextButton.TabStop = False
        '
        'LessonsButton
        '
        Me.LessonsButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LessonsButton.Image = My.Resources.Resources.LessonsUp
        Me.LessonsButton.Location = New System.Drawing.Point(677, 57)
        Me.LessonsButton.Name = "LessonsButton"
        Me.LessonsButton.Size = New System.Drawing.Size(104, 26)
        Me.LessonsButton.TabIndex = 39
        Me.LessonsButton.TabStop = False
        '
        'SupportButton
        '
        Me.SupportButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SupportButton.Image = My.Resources.Resources.SupportUp
        Me.SupportButton.Location = New System.Drawing.Point(570, 57)
        Me.SupportButton.Name = "SupportButton"
        Me.SupportButton.Size = New System.Drawing.Size(104, 26)
        Me.SupportButton.TabIndex = 38
        Me.SupportButton.TabStop = False
        '
        'ResetButton
        '
        Me.ResetButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResetButton.Image = My.Resources.Resources.ResetUp
        Me.ResetButton.Location = New System.Drawing.Point(474, 63)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(65, 18)
        Me.ResetButton.TabIndex = 37
        Me.ResetButton.TabStop = False
        '
        'SpeedBarImage
        '
        Me.SpeedBarImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SpeedBarImage.Image = My.Resources.Resources.SpeedSliderUp
        Me.SpeedBarImage.Location = New System.Drawing.Point(236, 26)
        Me.SpeedBarImage.Name = "SpeedBarImage"
        Me.SpeedBarImage.Size = New System.Drawing.Size(135, 23)
        Me.SpeedBarImage.TabIndex = 27
        Me.SpeedBarImage.TabStop = False
        '
        'HistoryButton
        '
        Me.HistoryButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HistoryButton.Image = My.Resources.Resources.HistoryUp
        Me.HistoryButton.Location = New System.Drawing.Point(236, 57)
        Me.HistoryButton.Name = "HistoryButton"
        Me.HistoryButton.Size = New System.Drawing.Size(104, 26)
        Me.HistoryButton.TabIndex = 35
        Me.HistoryButton.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SearchButton.Image = My.Resources.Resources.SearchUp
        Me.SearchButton.Location = New System.Drawing.Point(341, 57)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.Size = New System.Drawing.Size(104, 26)
        Me.SearchButton.TabIndex = 36
        Me.SearchButton.TabStop = False
        '
        'PlayButton
        '
        Me.PlayButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PlayButton.Image = My.Resources.Resources.PlayUp
        Me.PlayButton.Location = New System.Drawing.Point(509, 18)
        Me.PlayButton.Name = "PlayButton"
        Me.PlayButton.Size = New System.Drawing.Size(57, 37)
        Me.PlayButton.TabIndex = 34
        Me.PlayButton.TabStop = False
        '
        'StopButton
        '
        Me.StopButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.StopButton.Image = My.Resources.Resources.StopUp
        Me.StopButton.Location = New System.Drawing.Point(450, 18)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(57, 37)
        Me.StopButton.TabIndex = 33
        Me.StopButton.TabStop = False
        '
        'BackButton
        '
        Me.BackButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BackButton.Image = My.Resources.Resources.BackUp
        Me.BackButton.Location = New System.Drawing.Point(178, 18)
        Me.BackButton.Name = "BackButton"
        Me.BackButton.Size = New System.Drawing.Size(57, 37)
        Me.BackButton.TabIndex = 32
        Me.BackButton.TabStop = False
        '
        'MovieSliderButton
        '
        Me.MovieSliderButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MovieSliderButton.Image = My.Resources.Resources.MovieSliderButtonUp
        Me.MovieSliderButton.Location = New System.Drawing.Point(0, 0)
        Me.MovieSliderButton.Name = "MovieSliderButton"
        Me.MovieSliderButton.Size = New System.Drawing.Size(15, 13)
        Me.MovieSliderButton.TabIndex = 31
        Me.MovieSliderButton.TabStop = False
        '
        'MovieSliderBar
        '
        Me.MovieSliderBar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MovieSliderBar.Image = My.Resources.Resources.MovieSliderUp
        Me.MovieSliderBar.Location = New System.Drawing.Point(0, 0)
        Me.MovieSliderBar.Name = "MovieSliderBar"
        Me.MovieSliderBar.Size = New System.Drawing.Size(1015, 18)
        Me.MovieSliderBar.TabIndex = 29
        Me.MovieSliderBar.TabStop = False
        '
        'ControlBackgroundImage
        '
        Me.ControlBackgroundImage.Image = My.Resources.Resources.ControlBackground
        Me.ControlBackgroundImage.Location = New System.Drawing.Point(0, 0)
        Me.ControlBackgroundImage.Name = "ControlBackgroundImage"
        Me.ControlBackgroundImage.Size = New System.Drawing.Size(1017, 84)
        Me.ControlBackgroundImage.TabIndex = 25
        Me.ControlBackgroundImage.TabStop = False
        '
        'RegisterButtonPictureBox
        '
        Me.RegisterButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RegisterButtonPictureBox.Image = My.Resources.Resources.RegisterTheCourseUp
        Me.RegisterButtonPictureBox.Location = New System.Drawing.Point(0, 0)
        Me.RegisterButtonPictureBox.Name = "RegisterButtonPictureBox"
        Me.RegisterButtonPictureBox.Size = New System.Drawing.Size(185, 26)
        Me.RegisterButtonPictureBox.TabIndex = 12
        Me.RegisterButtonPictureBox.TabStop = False
        '
        'PurchaseButtonPictureBox
        '
        Me.PurchaseButtonPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PurchaseButtonPictureBox.Image = My.Resources.Resources.UpgradeUp
        Me.PurchaseButtonPictureBox.Location = New System.Drawing.Point(0, 0)
        Me.PurchaseButtonPictureBox.Name = "PurchaseButtonPictureBox"
        Me.PurchaseButtonPictureBox.Size = New System.Drawing.Size(104, 26)
        Me.PurchaseButtonPictureBox.TabIndex = 11
        Me.PurchaseButtonPictureBox.TabStop = False
        '
        'ControlPanel
        '
        Me.ControlPanel.Controls.Add(Me.LessonsButton)
        Me.ControlPanel.Controls.Add(Me.SupportButton)
        Me.ControlPanel.Controls.Add(Me.ResetButton)
        Me.ControlPanel.Controls.Add(Me.SearchButton)
        Me.ControlPanel.Controls.Add(Me.HistoryButton)
        Me.ControlPanel.Controls.Add(Me.TotalTimeText)
        Me.ControlPanel.Controls.Add(Me.CurrentTimeText)
        Me.ControlPanel.Controls.Add(Me.NextButton)
        Me.ControlPanel.Controls.Add(Me.VolumeButton)
        Me.ControlPanel.Controls.Add(Me.VolumeText)
        Me.ControlPanel.Controls.Add(Me.VolumeBarImage)
        Me.ControlPanel.Controls.Add(Me.PlayButton)
        Me.ControlPanel.Controls.Add(Me.StopButton)
        Me.ControlPanel.Controls.Add(Me.SpeedText)
        Me.ControlPanel.Controls.Add(Me.SpeedButton)
        Me.ControlPanel.Controls.Add(Me.SpeedBarImage)
        Me.ControlPanel.Controls.Add(Me.LessonNameText2)
        Me.ControlPanel.Controls.Add(Me.LessonNameText1)
        Me.ControlPanel.Controls.Add(Me.NowPlaying)
        Me.ControlPanel.Controls.Add(Me.MovieSliderButton)
        Me.ControlPanel.Controls.Add(Me.MovieSliderBar)
        Me.ControlPanel.Controls.Add(Me.BackButton)
        Me.ControlPanel.Controls.Add(Me.ControlBackgroundImage)
        Me.ControlPanel.Location = New System.Drawing.Point(0, 623)
        Me.ControlPanel.Name = "ControlPanel"
        Me.ControlPanel.Size = New System.Drawing.Size(1017, 84)
        Me.ControlPanel.TabIndex = 92
        '
        'HideControlsButtonPanel
        '
        Me.HideControlsButtonPanel.Controls.Add(Me.HideControlsButtonPictureBox)
        Me.HideControlsButtonPanel.Location = New System.Drawing.Point(1023, 688)
        Me.HideControlsButtonPanel.Name = "HideControlsButtonPanel"
        Me.HideControlsButtonPanel.Size = New System.Drawing.Size(100, 20)
        Me.HideControlsButtonPanel.TabIndex = 93
        '
        'PurchaseButtonPanel
        '
        Me.PurchaseButtonPanel.Controls.Add(Me.PurchaseButtonPictureBox)
        Me.PurchaseButtonPanel.Location = New System.Drawing.Point(710, 595)
        Me.PurchaseButtonPanel.Name = "PurchaseButtonPanel"
        Me.PurchaseButtonPanel.Size = New System.Drawing.Size(104, 26)
        Me.PurchaseButtonPanel.TabIndex = 94
        '
        'RegisterButtonPanel
        '
        Me.RegisterButtonPanel.Controls.Add(Me.RegisterButtonPictureBox)
        Me.RegisterButtonPanel.Location = New System.Drawing.Point(825, 595)
        Me.RegisterButtonPanel.Name = "RegisterButtonPanel"
        Me.RegisterButtonPanel.Size = New System.Drawing.Size(185, 26)
        Me.RegisterButtonPanel.TabIndex = 95
        '
        'HelpPanel
        '
        Me.HelpPanel.BackColor = System.Drawing.Color.Transparent
        Me.HelpPanel.Controls.Add(Me.SpeedHelp)
        Me.HelpPanel.Controls.Add(Me.BackHelp)
        Me.HelpPanel.Controls.Add(Me.HistoryHelp)
        Me.HelpPanel.Controls.Add(Me.SearchHelp)
        Me.HelpPanel.Controls.Add(Me.ResetHelp)
        Me.HelpPanel.Controls.Add(Me.FullScreenHelp)
        Me.HelpPanel.Controls.Add(Me.SupportHelp)
        Me.HelpPanel.Controls.Add(Me.LessonsHelp)
        Me.HelpPanel.Controls.Add(Me.VolumeHelp)
        Me.HelpPanel.Controls.Add(Me.NextHelp)
        Me.HelpPanel.Controls.Add(Me.DownLoadManagerHelp)
        Me.HelpPanel.Location = New System.Drawing.Point(0, 598)
        Me.HelpPanel.Name = "HelpPanel"
        Me.HelpPanel.Size = New System.Drawing.Size(1017, 25)
        Me.HelpPanel.TabIndex = 96
        Me.HelpPanel.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1001, 710)
        Me.Controls.Add(Me.HorizontalLine1)
        Me.Controls.Add(Me.HelpPanel)
        Me.Controls.Add(Me.EmailRegNextButtonPictureBox)
        Me.Controls.Add(Me.EmailRegBackButtonPictureBox)
        Me.Controls.Add(Me.RegNextButtonPictureBox)
        Me.Controls.Add(Me.AutoRegNextButtonPictureBox)
        Me.Controls.Add(Me.AutoRegBackButtonPictureBox)
        Me.Controls.Add(Me.AutoRegWebBackButtonPictureBox)
        Me.Controls.Add(Me.RegisterButtonPanel)
        Me.Controls.Add(Me.PurchaseButtonPanel)
        Me.Controls.Add(Me.HideControlsButtonPanel)
        Me.Controls.Add(Me.ControlPanel)
        Me.Controls.Add(Me.PostReviewPictureBox)
        Me.Controls.Add(Me.VerticalLine2)
        Me.Controls.Add(Me.VerticalLine1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RegistrationPanel)
        Me.Controls.Add(Me.HorizontalLine2)
        Me.Controls.Add(Me.ScreenPanel)
        Me.Controls.Add(Me.LLHTMLComboBox15)
        Me.Controls.Add(Me.LLHTMLComboBox14)
        Me.Controls.Add(Me.LLHTMLComboBox13)
        Me.Controls.Add(Me.LLHTMLComboBox12)
        Me.Controls.Add(Me.LLHTMLComboBox11)
        Me.Controls.Add(Me.LLHTMLComboBox10)
        Me.Controls.Add(Me.LLHTMLComboBox9)
        Me.Controls.Add(Me.LLHTMLComboBox8)
        Me.Controls.Add(Me.LLHTMLComboBox)
        Me.Controls.Add(Me.MasterIndexComboBox)
        Me.Controls.Add(Me.LLHTMLComboBox7)
        Me.Controls.Add(Me.LLHTMLComboBox6)
        Me.Controls.Add(Me.LLHTMLComboBox5)
        Me.Controls.Add(Me.LLHTMLComboBox4)
        Me.Controls.Add(Me.LLHTMLComboBox3)
        Me.Controls.Add(Me.LLHTMLComboBox2)
        Me.Controls.Add(Me.LLHTMLComboBox1)
        Me.Controls.Add(Me.WebBrowser2)
        Me.Controls.Add(Me.SuperMasterComboBox)
        Me.Controls.Add(Me.CourseNameComboBox)
        Me.Controls.Add(Me.SoundPlayer)
        Me.Controls.Add(Me.FileSizeComboBox)
        Me.Controls.Add(Me.SettingsComboBox)
        Me.Controls.Add(Me.LoadingComboBox)
        Me.Controls.Add(Me.InstallCodeComboBox)
        Me.Controls.Add(Me.MasterHistoryComboBox)
        Me.Controls.Add(Me.MasterComboBox)
        Me.Controls.Add(Me.EncComboBox)
        Me.Controls.Add(Me.StartTheCourseButtonPictureBox)
        Me.Controls.Add(Me.UpgradeNowButtonImage)
        Me.Controls.Add(Me.HistoryComboBox)
        Me.Controls.Add(Me.LessonsComboBox)
        Me.Controls.Add(Me.WebPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.WebPanel.ResumeLayout(False)
        Me.WebPanel.PerformLayout()
        Me.ShortCutKeyPanel.ResumeLayout(False)
        Me.ShortCutKeyPanel.PerformLayout()
        CType(Me.ShortCutKeyButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RegistrationPanel.ResumeLayout(False)
        Me.RegistrationOptionsPanel.ResumeLayout(False)
        Me.RegistrationOptionsPanel.PerformLayout()
        Me.AutomaticRegistrationPanel.ResumeLayout(False)
        Me.AutomaticRegistrationPanel.PerformLayout()
        Me.EmailRegistrationPanel.ResumeLayout(False)
        Me.EmailRegistrationPanel.PerformLayout()
        Me.ScreenPanel.ResumeLayout(False)
        CType(Me.Player1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SoundPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VerticalLine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VerticalLine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorizontalLine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorizontalLine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailRegNextButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailRegBackButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HideControlsButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoRegNextButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTheCourseButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegNextButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoRegWebBackButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoRegBackButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpgradeNowButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BackHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpeedHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HistoryHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResetHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FullScreenHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupportHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LessonsHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VolumeHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NextHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DownLoadManagerHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PostReviewPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpeedButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VolumeButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VolumeBarImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NextButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LessonsButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupportButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpeedBarImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HistoryButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlayButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StopButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BackButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MovieSliderButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MovieSliderBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ControlBackgroundImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegisterButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurchaseButtonPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ControlPanel.ResumeLayout(False)
        Me.ControlPanel.PerformLayout()
        Me.HideControlsButtonPanel.ResumeLayout(False)
        Me.PurchaseButtonPanel.ResumeLayout(False)
        Me.RegisterButtonPanel.ResumeLayout(False)
        Me.HelpPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
