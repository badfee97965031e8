Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents LLHTMLComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox As ComboBox
    Friend WithEvents MasterIndexComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents LLHTMLComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents SuperMasterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CourseNameComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SoundPlayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents FileSizeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SettingsComboBox As ComboBox
    Friend WithEvents LoadingComboBox As ComboBox
    Friend WithEvents InstallCodeComboBox As ComboBox
    Friend WithEvents MasterHistoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MasterComboBox As ComboBox
    Friend WithEvents EncComboBox As ComboBox
    Friend WithEvents HideControlsButtonPictureBox As PictureBox
    Friend WithEvents EmailRegBackButtonPictureBox As PictureBox
    Friend WithEvents EmailRegNextButtonPictureBox As PictureBox
    Friend WithEvents HorizontalLine1 As PictureBox
    Friend WithEvents HorizontalLine2 As PictureBox
    Friend WithEvents VerticalLine1 As PictureBox
    Friend WithEvents VerticalLine2 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LessonsButtonTimer As Timer
    Friend WithEvents NextButtonTimer As Timer
    Friend WithEvents ControlPanel As Panel
    Friend WithEvents HideControlsButtonPanel As Panel
    Friend WithEvents PurchaseButtonPanel As Panel
    Friend WithEvents RegisterButtonPanel As Panel
    Friend WithEvents HelpPanel As Panel
End Class
