' Holds the settings for one course player form and wires up its start-up, shutdown and hotkey
' handling. On load it hides the purchase and register panels, records the host name and restores
' the saved window size. If another process with the product folder name is already running, it
' shows a message and exits; otherwise it hands control to StartTheCourse. While the form runs,
' each move calls SaveFormLocation, and hotkey messages with ids 100 to 500 become the same calls
' the playback buttons make. On closing it stores the window size, unregisters those five ids and,
' once AppPath has been set, writes TheMasterIndex to the course's MasterIndex.txt.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Net
Imports Microsoft.Win32
Imports System.Xml.XPath
Imports Xceed.Zip
Imports Xceed.FileSystem
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim CADSoftware As String = "Inventor"
    Dim CourseAbbriviation As String = "Inv2020"
    ''' <summary>
    ''' Form1_Load also uses this as the process name in its single-instance check, so only
    ''' processes whose name equals this text are counted.
    ''' </summary>
    Dim TheAppPathFolder As String = "TrainingInv2020" 'The Product Folder Name
    Dim CADSoftwareRelease As String = "2020"
    ''' <summary>
    ''' The six bundle names are the same strings that GetPotentialCourseName assigns for codes 0705
    ''' to 0710, in the same order.
    ''' </summary>
    Dim BundleName1 As String = "Inventor 2020: Advanced Bundle"
    Dim BundleName2 As String = "Inventor 2020: Expert Bundle"
    Dim BundleName3 As String = "Inventor 2020: Deluxe Bundle"
    Dim BundleName4 As String = "Inventor 2020: Premium Bundle"
    Dim BundleName5 As String = "Inventor 2020: Productivity Bundle"
    Dim BundleName6 As String = "Inventor 2020: Ultimate Bundle"

    ''' <summary>
    ''' SingleCourseName10 to SingleCourseName15 are empty, so 9 matches the nine filled names
    ''' below.
    ''' </summary>
    Dim MaxNumSingle As Integer = 9 'The number of single course names

    ''' <summary>
    ''' Names 1 to 9 match, text for text and in order, the names GetPotentialCourseName assigns for
    ''' codes 0711 to 0719.
    ''' </summary>
    Dim SingleCourseName1 As String = "Inventor 2020: Solid Modeling" 'Must be CADSoftware Release and the lesson title
    Dim SingleCourseName2 As String = "Inventor 2020: Assemblies and Advanced Concepts"
    Dim SingleCourseName3 As String = "Inventor 2020: 2D Drafting and Customization"
    Dim SingleCourseName4 As String = "Inventor 2020: Sheet Metal Design"
    Dim SingleCourseName5 As String = "Inventor 2020: Tube and Pipe Routed Systems"
    Dim SingleCourseName6 As String = "Inventor 2020: Inventor Studio Made Simple"
    Dim SingleCourseName7 As String = "Inventor 2020: iLogic Made Simple"
    Dim SingleCourseName8 As String = "Inventor 2020: FEA Made Simple"
    Dim SingleCourseName9 As String = "Inventor 2020: Dynamic Simulation Made Simple"
    Dim SingleCourseName10 As String = ""
    Dim SingleCourseName11 As String = ""
    Dim SingleCourseName12 As String = ""
    Dim SingleCourseName13 As String = ""
    Dim SingleCourseName14 As String = ""
    Dim SingleCourseName15 As String = ""

    Dim Bundle1 As String = "N2V547GHJ99Kj65F4"
    Dim Bundle2 As String = "x2Cdxz256Fd22Aas8"
    Dim Bundle3 As String = "N2nb6777vF54shg3"
    Dim Bundle4 As String = "Mk8fhu56qJi4k94"
    Dim Bundle5 As String = "Mnh35Fr25rFkk2g"
    Dim Bundle6 As String = "Ljfdw1221dFFDe"


    ''' <summary>
    ''' There are fifteen codes but only nine filled course names, so entries 10 to 15 have a code
    ''' paired with an empty name.
    ''' </summary>
    Dim SingleCourseCode1 As String = "m28chye7UnBg6g5"
    Dim SingleCourseCode2 As String = "bBgBt5G8ak8qRRti9"
    Dim SingleCourseCode3 As String = "hBg67HgtrFd43D"
    Dim SingleCourseCode4 As String = "9k8jH76Yt65F4er3"
    Dim SingleCourseCode5 As String = "sSp92kUyj83jv64"
    Dim SingleCourseCode6 As String = "LaJy47Bg39Kj22x"
    Dim SingleCourseCode7 As String = "nL73bvh18753Ni8"
    Dim SingleCourseCode8 As String = "Bjk7Hg35FD281K"
    Dim SingleCourseCode9 As String = "NmnnnBh432rfV"
    Dim SingleCourseCode10 As String = "AaszZ2Gudu7N"
    Dim SingleCourseCode11 As String = "Qqwb89Mjk32"
    Dim SingleCourseCode12 As String = "Ykn354rffcFF"
    Dim SingleCourseCode13 As String = "2DfrdCdwgFF23"
    Dim SingleCourseCode14 As String = "VvVbgr54fD2Hgg3"
    Dim SingleCourseCode15 As String = "LaQwgI8n5SDC1"

    ''' <summary>
    ''' VB initializes fields in declaration order, so this is built from CourseAbbriviation because
    ''' that field is declared earlier; declared above it, this would hold only the suffix.
    ''' </summary>
    Dim CDCheckFile As String = CourseAbbriviation + "1001.ENCRYPTED"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets PotentialCourseName from a four-digit code: 0705 to 0710 give bundle names and 0711 to
    ''' 0719 give single courses, so "0713" yields the 2D Drafting course. Each If is tested on its
    ''' own and at most one can match, so any other code leaves PotentialCourseName at its previous
    ''' value rather than clearing it.
    ''' </summary>
    Private Sub GetPotentialCourseName(ByVal CourseCodeName As String)
        'These courses could be part of a bundle

        If CourseCodeName = "0705" Then PotentialCourseName = "Inventor 2020: Advanced Bundle" 'Advanced Bundle
        If CourseCodeName = "0706" Then PotentialCourseName = "Inventor 2020: Expert Bundle" 'Expert Bundle
        If CourseCodeName = "0707" Then PotentialCourseName = "Inventor 2020: Deluxe Bundle" 'Deluxe Bundle
        If CourseCodeName = "0708" Then PotentialCourseName = "Inventor 2020: Premium Bundle" 'Premium Bundle
        If CourseCodeName = "0709" Then PotentialCourseName = "Inventor 2020: Productivity Bundle" 'Productivity Bundle
        If CourseCodeName = "0710" Then PotentialCourseName = "Inventor 2020: Ultimate Bundle" 'Ultimate Bundle

        If CourseCodeName = "0711" Then PotentialCourseName = "Inventor 2020: Solid Modeling"
        If CourseCodeName = "0712" Then PotentialCourseName = "Inventor 2020: Assemblies and Advanced Concepts"
        If CourseCodeName = "0713" Then PotentialCourseName = "Inventor 2020: 2D Drafting and Customization"
        If CourseCodeName = "0714" Then PotentialCourseName = "Inventor 2020: Sheet Metal Design"
        If CourseCodeName = "0715" Then PotentialCourseName = "Inventor 2020: Tube and Pipe Routed Systems"
        If CourseCodeName = "0716" Then PotentialCourseName = "Inventor 2020: Inventor Studio Made Simple"
        If CourseCodeName = "0717" Then PotentialCourseName = "Inventor 2020: iLogic Made Simple"
        If CourseCodeName = "0718" Then PotentialCourseName = "Inventor 2020: FEA Made Simple"
        If CourseCodeName = "0719" Then PotentialCourseName = "Inventor 2020: Dynamic Simulation Made Simple"

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in this class can attach to the zip component's
    ''' events.
    ''' </summary>
    Private WithEvents m_events As ZipEvents = New ZipEvents()

    'Get the application path only once at program start
    Dim ThisPath As String = App_Path()
    ''' <summary>
    ''' Stays empty until a course is in use; FormClosing checks it for empty to decide whether to
    ''' write the master index file.
    ''' </summary>
    Dim AppPath As String = ""
    Dim CommonAppPath As String = ""
    Dim CourseInstalled As Boolean = True
    Dim TheCourseName As String = ""
    Dim OldCourseName As String = ""
    Dim PotentialCourseName As String = ""
    Dim TotalMovieTime As Double = 0
    Dim CurrentMovieTime As Double = 0
    Dim InstantMovieTimeSliderButton As Integer = 0
    Dim WatchFromHistoryList As Integer = 0
    Dim StaticPlay As Integer = 0
    Dim BackButtonClick As Integer = 0
    Dim HistoryCount As Integer = 1000
    Dim DeleteCount As Integer = 1
    Dim TheMasterIndex As Integer = 0
    Dim InstallationCode As String = ""
    Dim AuthorizationCode As String = ""
    Dim TheRegistrationKey As String = ""
    Dim TheRegistrationKey1 As String = ""
    Dim TheRegistrationKey2 As String = ""
    Dim TheRegistrationKey3 As String = ""
    Dim TheRegistrationKey4 As String = ""
    Dim TheRegistrationKey5 As String = ""
    Dim TheRegistrationKey6 As String = ""
    Dim TheRegistrationKey7 As String = ""
    Dim TheRegistrationKey8 As String = ""
    Dim TheRegistrationKey9 As String = ""
    Dim TheRegistrationKey10 As String = ""
    Dim TheRegistrationKey11 As String = ""
    Dim TheRegistrationKey12 As String = ""
    Dim TheRegistrationKey13 As String = ""
    Dim TheRegistrationKey14 As String = ""
    Dim TheRegistrationKey15 As String = ""
    Dim TheRegKeyTestCode As String = ""
    Dim TheProductKey As String = ""
    Dim SingleCourseCode As String = ""
    ''' <summary>
    ''' Captured once, when the form is created, as the time and the date joined by a hyphen, and
    ''' never refreshed afterwards.
    ''' </summary>
    Dim TheDate As String = TimeString + "-" + DateString
    Dim FormLocation As String = ""
    Dim TrialMode As Integer = 1
    ''' <summary>
    ''' WithEvents lets handlers in this class respond to download events from this client.
    ''' </summary>
    Private WithEvents wc As WebClient = New WebClient()
    Dim CDDrive As String = ""
    Dim ControlVisibility As String = "Hide Controls"
    Dim StartTheCourseClicked As Integer = 0
    Dim InstallDriveLetter As String = ""
    Dim LLFlag As Integer = 0
    Dim ComputerName As String = ""

    Dim Course1_OKStatus As Boolean = False
    Dim Course2_OKStatus As Boolean = False
    Dim Course3_OKStatus As Boolean = False
    Dim Course4_OKStatus As Boolean = False
    Dim Course5_OKStatus As Boolean = False
    Dim Course6_OKStatus As Boolean = False
    Dim Course7_OKStatus As Boolean = False
    Dim Course8_OKStatus As Boolean = False
    Dim Course9_OKStatus As Boolean = False
    Dim Course10_OKStatus As Boolean = False
    Dim Course11_OKStatus As Boolean = False
    Dim Course12_OKStatus As Boolean = False
    Dim Course13_OKStatus As Boolean = False
    Dim Course14_OKStatus As Boolean = False
    Dim Course15_OKStatus As Boolean = False

    Dim WorkOnline As Boolean = True
    Dim CADSoftwareAbbreviation As String = ""

    ' HOTKEY STUFF

    Dim SpeedButtonMouseDown As Boolean = False
    Dim SpeedButtonMouseOffset As Integer = 0
    Dim SpeedBarCursorX As Integer = 0
    Dim VolumeButtonMouseDown As Boolean = False
    Dim VolumeButtonMouseOffset As Integer = 0
    Dim VolumeBarCursorX As Integer = 0
    Dim MovieSliderButtonMouseDown As Boolean = False
    Dim MovieSliderMouseOffset As Integer = 0

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim DuplicateProgramRunning As String = "Only one instance of the Lesson Player" + vbCrLf + "can be open." + vbCrLf + " " + vbCrLf + "Click the course icon in the task bar" + vbCrLf + "on the bottom of your monitor" + vbCrLf + "screen to open the course."
        PurchaseButtonPanel.Visible = False
        RegisterButtonPanel.Visible = False
        ' The host name is read once at load and kept in ComputerName.
        ComputerName = System.Net.Dns.GetHostName()
        ' Restores the size that FormClosing stores in My.Settings.Form_Size.
        Me.Size = New System.Drawing.Size(My.Settings.Form_Size.Width, My.Settings.Form_Size.Height)


        '==============================================================
        'Check to see if two or more of the same program is running
        '==============================================================
        If Process.GetProcessesByName(TheAppPathFolder).Length > 1 Then
            ' GetProcessesByName also counts the current process, so a length above 1 means
            ' another copy is already open and this one should not continue.
            System.Windows.Forms.MessageBox.Show(DuplicateProgramRunning, "The course is already open.")
            ' Exiting here means StartTheCourse never runs for the second copy.
            Application.Exit()
        Else
            StartTheCourse()
        End If

    End Sub


    Private Sub Form1_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

        ' LocationChanged fires on every position change, including each step of a drag, so this
        ' runs many times during one move.
        SaveFormLocation()  'Save the location

    End Sub


    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saved here so the next Form1_Load can restore the same window size.
        My.Settings.Form_Size = New System.Drawing.Size(Me.Size.Width, Me.Size.Height)

        ' These ids match the cases in WndProc; all five are released while the form's handle is
        ' still valid during closing.
        UnregisterHotKey(Me.Handle, 100)
        UnregisterHotKey(Me.Handle, 200)
        UnregisterHotKey(Me.Handle, 300)
        UnregisterHotKey(Me.Handle, 400)
        UnregisterHotKey(Me.Handle, 500)

        ' With AppPath empty no course folder is known, so no master index is written.
        If AppPath <> "" Then  'Save the history file if a course is being used
            ' The box is cleared and given a single item so SaveComboBox receives only
            ' TheMasterIndex.
            MasterIndexComboBox.Items.Clear()
            MasterIndexComboBox.Items.Add(TheMasterIndex)
            SaveComboBox(MasterIndexComboBox, AppPath + "\Support\Control\MasterIndex.txt")
        End If

    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message) 'This grabs the hot keys and converts the to button clicks

        If m.Msg = WM_HOTKEY Then
            ' WParam holds the id the hotkey was registered with; it is compared as text, so an id
            ' with no matching Case does nothing.
            Dim HotKeyId As String = m.WParam.ToString
            Select Case HotKeyId
                Case "100" 'Play pause the lesson
                    Call PlayButtonWasClicked()
                Case "200" 'Step the lesson forward
                    Call NextButtonWasClicked()
                Case "300" 'Step the lesson back
                    Call BackButtonWasClicked()
                Case "400" 'Step the lesson back less
                    Call StepLessonBack()
                Case "500" 'Step the lesson forward less
                    Call StepLessonForward()
            End Select
        End If
        ' Every message, hotkey or not, still reaches the base WndProc so normal window handling
        ' continues.
        MyBase.WndProc(m)

    End Sub

    Private Sub ShortCutKeyButton_Click(sender As Object, e As EventArgs) Handles ShortCutKeyButton.Click

        ' ButtonClick runs before the panel changes, on every click.
        Call ButtonClick()

        ' Flips the panel's visibility: a visible panel is hidden and a hidden one is shown.
        If ShortCutKeyPanel.Visible = True Then
            ShortCutKeyPanel.Visible = False
        Else
            ShortCutKeyPanel.Visible = True
        End If

    End Sub


End Class
