' Provides one window class whose content depends on the form type string passed to BuildForm.
' Four Fill methods lay out controls for a snapshot list, an about box, a message box and an
' evaluate report. The parameterless constructor registers the instance as the first FormSecond.
' The other constructor keeps the calling form, so BuildForm can copy its selected items and
' shared controller objects. BuildForm runs fixed steps under a wait cursor: base components,
' inherited state, the BuildType, BuildForm(Me).Load, and hiding Form1 for the snapshot type.
' Closing a snapshot-type window releases the WLAN handle and closes Form1.
Imports System.ComponentModel


#Region "Form"
Partial Public Class FormSecond
#Region "Properties"
    'Declarations types
    Public FormType As BuildType
    ''' <summary>
    ''' Copied from the asking form by BuildItemCollection; it stays Nothing when there is no asking
    ''' form or no collection.
    ''' </summary>
    Public ItemCollection As ListView.SelectedListViewItemCollection
    Public ItemSnapshotItem As myListviewItemSnapshotItem
    ''' <summary>
    ''' These controller references are copied from the asking form by BuildClasses, so a chain of
    ''' windows opened from each other shares the same instances.
    ''' </summary>
    Public FormMapsCreateSnapshot As FormMapsCreateSnapshot
    Public FormAboutMe As FormAboutMe
    Public FormEvaluate As FormEvaluate

    ''' <summary>
    ''' Nothing for a window built with the parameterless constructor, which makes
    ''' BuildItemCollection, BuildItem and BuildClasses return early.
    ''' </summary>
    Public AskingForm As FormSecond
#End Region

#Region "Forms: Form 2: FormSecond 1 Construction"
    ''' <summary>
    ''' Registers this instance in Objects.FrFirstFormSecond and leaves AskingForm as Nothing.
    ''' </summary>
    Public Sub New() 'For Maps and snapshot
        MyBase.New()

        'assign this form
        Objects.FrFirstFormSecond = Me
    End Sub

    ''' <summary>
    ''' The caller becomes AskingForm, the source of the state copied during BuildForm.
    ''' </summary>
    Public Sub New(ByVal sForm As FormSecond) ' For about me
        MyBase.New()

        'assign this form
        AskingForm = sForm
    End Sub

#Region "Build form"
    ''' <summary>
    ''' BuildType must run before BuildInvisible, which reads FormType. Any exception is reported
    ''' through ErrControl, and the cursor is reset in Finally whether building succeeded or not.
    ''' </summary>
    Public Sub BuildForm(ByVal sFormType As String)
        Try
            'Set Cursor to wait
            Call SetCursor.HandleWait()

            'Build components
            Call BuildComponents()

            'Build item collection
            Call BuildItemCollection() 'Needs to be before build instance.

            'Build Item
            Call BuildItem()

            'Build Classes
            Call BuildClasses()

            'BuildType
            Call BuildType(sFormType)

            'Build And Load
            Call BuildLoad()

            'Build invisible
            Call BuildInvisible()
        Catch ex As Exception
            Call New ErrControl(ex, Me).FormErCon()
        Finally
            'Set cursor to default
            Call SetCursor.HandleDefault()
        End Try
    End Sub

    ''' <summary>
    ''' The icon is taken from Form1's resources, so every FormSecond shows the same icon. Scaling
    ''' is set to Font mode with a 6x13 base while layout is suspended, and ResumeLayout(False)
    ''' resumes without forcing an immediate layout pass.
    ''' </summary>
    Private Sub BuildComponents()
        'set the language resource manager for this form
        Dim resources As New ComponentResourceManager(GetType(Form1))
        'set icon
        Icon = CType(resources.GetObject(NoObfSystemMethods.strFrMethodThisIcon), Icon)

        components = New System.ComponentModel.Container()
        SuspendLayout()
        AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ' CenterScreen and double buffering apply to every form type, because BuildComponents runs
        ' before the type is known.
        StartPosition = FormStartPosition.CenterScreen
        DoubleBuffered = True
        ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Copies only when both the asking form and its collection exist; otherwise the field keeps
    ''' its value, which is Nothing on a new instance.
    ''' </summary>
    Private Sub BuildItemCollection()
        If AskingForm Is Nothing Then
            Exit Sub
        End If

        If AskingForm.ItemCollection Is Nothing Then
            Exit Sub
        End If

        ItemCollection = AskingForm.ItemCollection
    End Sub

    Private Sub BuildItem()
        If AskingForm Is Nothing Then
            Exit Sub
        End If

        ' Unlike BuildItemCollection, this copies the reference even when it is Nothing.
        ItemSnapshotItem = AskingForm.ItemSnapshotItem
    End Sub

    Private Sub BuildClasses()
        If AskingForm Is Nothing Then
            Exit Sub
        End If

        ' For example, an evaluate window opened from the snapshot window receives that window's
        ' FormMapsCreateSnapshot, FormAboutMe and FormEvaluate references unchanged.
        FormMapsCreateSnapshot = AskingForm.FormMapsCreateSnapshot
        FormAboutMe = AskingForm.FormAboutMe
        FormEvaluate = AskingForm.FormEvaluate
    End Sub

    Private Sub BuildType(ByVal sFormType As String)
        FormType = New BuildType(sFormType)
    End Sub

    Private Sub BuildLoad()
        Call New BuildForm(Me).Load()
    End Sub

    Private Sub BuildInvisible()
        ' Only the snapshot type hides Form1. Form1 is made fully transparent rather than closed,
        ' and Form_FormClosed closes it later for the same type.
        If Not FormType.TypeIsMapsAndCreateSnapshot Then
            Exit Sub
        End If

        'Dont want to see it
        Form1.Opacity = 0
    End Sub
#End Region

#Region "Forms: Form 2: FormSecond 2 Components"
#Region "Maps: form Before Form"
    Public Sub FillMapsSnapshot()
        myListviewSnapshotItem1 = New myListviewSnapshotItem(Me)
        myMenStrip1 = New myMenuBalk(Me)
        myStatusStrip1 = New StatusStrip
        myToolStripStatusLabel1 = New myToolStripStatusLabel
        myLinkLabel1 = New myLinkLabel()
        myGroupbox1 = New myGroupBox()
        myLabel1 = New myLabel()
        myProgressBar1 = New myProgressBar()
        myButton1 = New myButton()
        myButton2 = New myButton()
        myButton3 = New myButton()


        ' Controls are placed for a 600x430 client area, and the minimum size uses the same
        ' numbers. Width and Height are raised to 800x600 only after every control is added, so
        ' anchored controls stretch with the window.
        ClientSize = New System.Drawing.Size(600, 430)
        MinimumSize = New Size(600, 430)
        '********************************************************************************************
        myGroupbox1.BuildControl.SetControl(New Point(0, 33), New Size(600, 70), AnchStyles.TopLeftRight,
                                            InterfaceTexts.strFrInterfaceDescription, Drawing.FontStyle.Bold)

        myLabel1.BuildControl.SetControl(New Point(20, 21), New Size(560, 30), AnchStyles.TopBottomLeftRight)

        myListviewSnapshotItem1.BuildControl.SetControl(New Point(0, 110), New Size(600, 230), AnchStyles.TopBottomLeftRight)
        myProgressBar1.BuildControl.SetControl(New Point(0, 340), New Size(600, 10), AnchStyles.BottomLeftRight)

        myLinkLabel1.BuildControl.SetControl(New Point(50, 370), New Size(150, 12), AnchStyles.BottomLeft, TextsMenu.strFrMenuWifiGroundRules)
        ' The buttons are 100 wide with 5-pixel gaps: 270+100+5=375 and 375+100+5=480, so the last
        ' one ends at 580, 20 pixels from the right edge.
        myButton1.BuildControl.SetControl(New Point(270, 365), New Size(100, 23), AnchStyles.BottomRight, InterfaceTexts.strFrInterfaceRefresh)
        myButton2.BuildControl.SetControl(New Point(375, 365), New Size(100, 23), AnchStyles.BottomRight, InterfaceTexts.strFrInterfaceEvaluate)
        myButton3.BuildControl.SetControl(New Point(480, 365), New Size(100, 23), AnchStyles.BottomRight, InterfaceTexts.strFrInterfaceCancel)

        'Add status items
        myStatusStrip1.Items.AddRange(New ToolStripItem() {myToolStripStatusLabel1})
        '********************************************************************************************
        myListviewSnapshotItem1.CheckBoxes = True
        myLabel1.AutoSize = False
        ' Refresh and evaluate start disabled with the progress bar visible, the same state
        ' StartVisible sets, because a scan starts as soon as the snapshot window loads.
        myButton1.Enabled = False
        myButton2.Enabled = False
        myProgressBar1.Visible = True

        ' Because the label is a child of the group box, its (20,21) position is relative to the
        ' box at (0,33), not to the form.
        myGroupbox1.Controls.Add(myLabel1)
        Controls.Add(myMenStrip1)
        Controls.Add(myStatusStrip1)
        Controls.Add(myGroupbox1)
        Controls.Add(myListviewSnapshotItem1)
        Controls.Add(myProgressBar1)
        Controls.Add(myLinkLabel1)
        Controls.Add(myButton1)
        Controls.Add(myButton2)
        Controls.Add(myButton3)
        Width = 800
        Height = 600

        PerformLayout()
    End Sub
#End Region

#Region "All"
    Public Sub FillLicAboutMe()
        ClientSize = New System.Drawing.Size(464, 394)
        ' The fixed border here and ControlBox set to False below leave the window non-resizable
        ' and without title-bar buttons.
        FormBorderStyle = FormBorderStyle.FixedSingle
        myPictureBox1 = New myPictureBox
        myPictureBox2 = New myPictureBox
        myLabel1 = New myLabel()
        myLabel2 = New myLabel()
        myLabel4 = New myLabel()
        myLabel5 = New myLabel()
        myLabel7 = New myLabel()
        myLabel6 = New myLabel()
        myLabel3 = New myLabel()
        myLinkLabel1 = New myLinkLabel()
        myButton1 = New myButton()
        '********************************************************************************************
        myPictureBox1.BuildControl.SetControl(New Point(4, 4), New Size(456, 81), AnchStyles.TopLeftRight)
        ' This placement is replaced by the later SetControl call on myPictureBox2, which puts it
        ' at y=321 as a strip 4 pixels high.
        myPictureBox2.BuildControl.SetControl(New Point(4, 4), New Size(456, 81), AnchStyles.TopLeftRight)
        myLabel1.BuildControl.SetControl(New Point(4, 90), New Size(456, 60), AnchStyles.TopLeftRight,
                                         InterfaceTexts.strFrInterfaceisaproductofMitaBex)
        myLabel2.BuildControl.SetControl(New Point(4, 158), New Size(456, 72), AnchStyles.TopLeftRight)
        ' Labels 4, 5, 7 and 6 are added to myLabel2, so their coordinates are relative to it.
        ' They stack 14 pixels apart, from y=8 to y=50, inside a label 72 high placed at (4,158).
        myLabel4.BuildControl.SetControl(New Point(0, 8), New Size(456, 12), AnchStyles.TopLeftRight,
                                         Startup.FrToolGeneralName)
        myLabel5.BuildControl.SetControl(New Point(0, 22), New Size(456, 12), AnchStyles.TopLeftRight,
                                         String.Format("Version {0}", ClassInstances.FSToolGeneral.AppVersion))
        myLabel7.BuildControl.SetControl(New Point(0, 36), New Size(456, 12), AnchStyles.TopLeftRight,
                                         InterfaceTexts.strFrInterfacereleasedate)
        myLabel6.BuildControl.SetControl(New Point(0, 50), New Size(456, 12), AnchStyles.TopLeftRight,
                                         ClassInstances.FSToolGeneral.Copyright)
        myLabel3.BuildControl.SetControl(New Point(4, 238), New Size(456, 54), AnchStyles.TopLeftRight)
        '*********
        myPictureBox2.BuildControl.SetControl(New Point(4, 321), New Size(456, 4), AnchStyles.TopLeftRight)
        '*********
        myLinkLabel1.BuildControl.SetControl(New Point(153, 305), New Size(50, 12), AnchStyles.TopLeftRight,
                                             TextsMenu.strFrMenuHomepage)
        myButton1.BuildControl.SetControl(New Point(355, 346), New Size(74, 23), AnchStyles.BottomRight,
                                          InterfaceControlTexts.strFrInterfaceOk)

        'some extras
        myLabel2.Controls.Add(myLabel4)
        myLabel2.Controls.Add(myLabel5)
        myLabel2.Controls.Add(myLabel7)
        myLabel2.Controls.Add(myLabel6)
        '********************************************************************************************
        ControlBox = False

        '********************************************************************************************
        myLabel1.AutoSize = False
        myLabel1.BorderStyle = BorderStyle.Fixed3D

        myLabel2.AutoSize = False
        myLabel2.BorderStyle = BorderStyle.Fixed3D

        myLabel3.AutoSize = False
        myLabel3.BorderStyle = BorderStyle.Fixed3D

        myPictureBox1.BorderStyle = BorderStyle.Fixed3D
        myPictureBox1.Image = My.Resources.Resource1.blue_vision_final

        myPictureBox2.Image = My.Resources.Resource1.BlueLine
        myButton1.TabIndex = 1
        '********************************************************************************************
        Controls.Add(myPictureBox1)
        Controls.Add(myPictureBox2)
        Controls.Add(myLabel1)
        Controls.Add(myLabel2)
        Controls.Add(myLabel3)
        Controls.Add(myLinkLabel1)
        Controls.Add(myButton1)

        PerformLayout()
    End Sub

    'only for error message
    Public Sub FillAsk()
        myButton1 = New myButton() 'at beginning only for error message
        myTextbox1 = New myTextbox()
        myLinkLabel1 = New myLinkLabel()

        ClientSize = New System.Drawing.Size(400, 300)
        MinimumSize = New Size(400, 300)
        '*******************************************************************************************************
        myTextbox1.BuildControl.SetControl(New Point(10, 30), New Size(380, 200), AnchStyles.TopBottomLeftRight)
        myLinkLabel1.BuildControl.SetControl(New Point(20, 251), New Size(85, 23), AnchStyles.BottomLeft, InterfaceControlTexts.strFrInterfaceSupport)
        myButton1.BuildControl.SetControl(New Point(290, 251), New Size(85, 23), AnchStyles.BottomRight, InterfaceControlTexts.strFrInterfaceOk)


        myLinkLabel1.Visible = False 'only for tab to focus the Ok button
        myTextbox1.Multiline = True
        myTextbox1.ReadOnly = True
        ' Matching the form's background makes the read-only text box look like plain text while
        ' it still scrolls and allows selection.
        myTextbox1.BackColor = BackColor
        myTextbox1.ScrollBars = ScrollBars.Vertical

        ' With DialogResult set, clicking OK closes the window with that result when it is shown
        ' as a dialog.
        myButton1.DialogResult = DialogResult.OK
        '*******************************************************************************************************
        Controls.Add(myTextbox1)
        Controls.Add(myLinkLabel1)
        Controls.Add(myButton1)

        PerformLayout()
    End Sub
#End Region

#Region "Evaluate form"
    Public Sub FillEvaluate()
        myRichTextbox1 = New myRichTextbox
        myButton1 = New myButton

        ' Controls are placed for a 700x600 client area. Width and Height then drop to 600x500
        ' after the controls are added, which equals the minimum size. The anchored text box and
        ' button follow the edges down to that size.
        ClientSize = New Size(700, 600)
        MinimumSize = New Size(600, 500)
        '***************************************************************************************************************
        myRichTextbox1.BuildControl.SetControl(New Point(4, 4), New Size(692, 550), AnchStyles.TopBottomLeftRight)
        myButton1.BuildControl.SetControl(New Point(600, 564), New Size(75, 23), AnchStyles.BottomRight, InterfaceControlTexts.strFrInterfaceOk)

        myRichTextbox1.Multiline = True
        myRichTextbox1.ScrollBars = RichTextBoxScrollBars.Both
        '***************************************************************************************************************

        Controls.Add(myRichTextbox1)
        Controls.Add(myButton1)
        Width = 600
        Height = 500

        PerformLayout()
    End Sub

#End Region
#End Region

#Region "All"
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Only snapshot-type windows release the WLAN handle and close Form1; other types just
        ' close themselves.
        If Not FormType.TypeIsMapsAndCreateSnapshot Then
            Exit Sub
        End If

        'Close the WLAN handle
        Call CloseWLANhandle()
        ' Form1 was only made transparent by BuildInvisible, so it has to be closed explicitly
        ' here.
        Form1.Close()
    End Sub

    Private Sub CloseWLANhandle()
        If ClassInstances.FSMustHave.myWLANhandle = IntPtr.Zero Then
            Exit Sub
        End If

        ' The close is skipped while myWLANhandle is zero. WlanCloseHandle's second parameter is
        ' reserved and is passed as IntPtr.Zero.
        Call WindowsApi.WlanCloseHandle(ClassInstances.FSMustHave.WLANhandle, IntPtr.Zero)
    End Sub
#End Region
#End Region
End Class
#End Region
