Partial Public Class FormSecond
    Inherits System.Windows.Forms.Form

    'Declare components
    Public components As System.ComponentModel.IContainer

#Region "Form All Types"
    Public myMenStrip1 As myMenuBalk
    Public myStatusStrip1 As StatusStrip
    Public myLinkLabel1 As myLinkLabel
    Public myLinkLabel2 As myLinkLabel
    Public myTextbox1 As myTextbox
#End Region

#Region "Maps: form Before Maps And Snapshot"
    Public myLabel1 As myLabel
    Public myLabel2 As myLabel
    Public myLabel3 As myLabel
    Public myLabel4 As myLabel
    Public myLabel5 As myLabel
    Public myLabel6 As myLabel
    Public myLabel7 As myLabel
    Public myButton1 As myButton
    Public myButton2 As myButton
    Public myButton3 As myButton
    Public myPictureBox1 As myPictureBox
    Public myPictureBox2 As myPictureBox
    Public myGroupbox1 As myGroupBox
    Public myProgressBar1 As myProgressBar
    Public myToolStripStatusLabel1 As myToolStripStatusLabel


#Region "Form  FillMaps"
    Public myListviewSnapshotItem1 As myListviewSnapshotItem
#End Region

#Region "Form  FillEvaluate"
    Public myRichTextbox1 As myRichTextbox
#End Region
#End Region
End Class
