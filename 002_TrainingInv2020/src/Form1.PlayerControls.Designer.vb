Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents LessonsComboBox As ComboBox
    Friend WithEvents HistoryComboBox As ComboBox
    Friend WithEvents UpgradeNowButtonImage As PictureBox
    Friend WithEvents StartTheCourseButtonPictureBox As PictureBox
    Friend WithEvents AutoRegNextButtonPictureBox As PictureBox
    Friend WithEvents AutoRegWebBackButtonPictureBox As PictureBox
    Friend WithEvents RegNextButtonPictureBox As PictureBox
    Friend WithEvents AutoRegBackButtonPictureBox As PictureBox
    Friend WithEvents PostReviewPictureBox As PictureBox
    Friend WithEvents PurchaseButtonPictureBox As PictureBox
    Friend WithEvents RegisterButtonPictureBox As PictureBox
    Friend WithEvents BackHelp As PictureBox
    Friend WithEvents SpeedHelp As PictureBox
    Friend WithEvents HistoryHelp As PictureBox
    Friend WithEvents SearchHelp As PictureBox
    Friend WithEvents ResetHelp As PictureBox
    Friend WithEvents FullScreenHelp As PictureBox
    Friend WithEvents SupportHelp As PictureBox
    Friend WithEvents LessonsHelp As PictureBox
    Friend WithEvents VolumeHelp As PictureBox
    Friend WithEvents NextHelp As PictureBox
    Friend WithEvents DownLoadManagerHelp As PictureBox
    Friend WithEvents VolumeButton As PictureBox
    Friend WithEvents SpeedText As Label
    Friend WithEvents VolumeBarImage As PictureBox
    Friend WithEvents VolumeText As Label
    Friend WithEvents TotalTimeText As Label
    Friend WithEvents CurrentTimeText As Label
    Friend WithEvents LessonNameText2 As Label
    Friend WithEvents LessonNameText1 As Label
    Friend WithEvents NowPlaying As Label
    Friend WithEvents NextButton As PictureBox
    Friend WithEvents LessonsButton As PictureBox
End Class
