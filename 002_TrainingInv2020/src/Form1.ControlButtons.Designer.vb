Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents SupportButton As PictureBox
    Friend WithEvents ResetButton As PictureBox
    Friend WithEvents SpeedBarImage As PictureBox
    Friend WithEvents HistoryButton As PictureBox
    Friend WithEvents SpeedButton As PictureBox
    Friend WithEvents SearchButton As PictureBox
    Friend WithEvents PlayButton As PictureBox
    Friend WithEvents StopButton As PictureBox
    Friend WithEvents BackButton As PictureBox
    Friend WithEvents MovieSliderButton As PictureBox
    Friend WithEvents MovieSliderBar As PictureBox
    Friend WithEvents ControlBackgroundImage As PictureBox
    Friend WithEvents BackButtonTimer As Timer
    Friend WithEvents PlayButtonTimer As Timer
    Friend WithEvents HistoryButtonTimer As Timer
    Friend WithEvents StopButtonTimer As Timer
    Friend WithEvents SearchButtonTimer As Timer
    Friend WithEvents ResetButtonTimer As Timer
    Friend WithEvents SupportButtonTimer As Timer
    Friend WithEvents MovieTimer As Timer
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StartupTimer As Timer
    Friend WithEvents ControlShowTimer As Timer
    Friend WithEvents ControlHideTimer As Timer
    Friend WithEvents MovieSliderTimer As Timer

    Friend WithEvents WebPanel As Panel
    Friend WithEvents ShortCutKeyPanel As Panel
    Friend WithEvents StepForwardShortCutComboBox As ComboBox
    Friend WithEvents StepBackShortCutComboBox As ComboBox
    Friend WithEvents Label43 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents BackShortCutComboBox As ComboBox
    Friend WithEvents NextShortCutComboBox As ComboBox
    Friend WithEvents PlayShortCutComboBox As ComboBox
    Friend WithEvents Label39 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents ShortCutKeyButton As PictureBox
    Friend WithEvents StartCourseLabel As Label
    Friend WithEvents RegistrationPanel As Panel
    Friend WithEvents RegistrationOptionsPanel As Panel
End Class
