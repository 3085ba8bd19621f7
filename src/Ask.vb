Imports System.Threading

''' <summary>
''' Shows a message in a modal FormSecond of the ask-and-messagebox type. It can be called from the
''' root thread or from any other thread.
''' </summary>
Public Class Ask

    'Private members
    Private Message As String
    Private FromText As String
    Private IsWithLink As Boolean
    Private myForm As FormSecond

    'Public members
    Public Sub New(ByVal sAskingForm As FormSecond)
        Form = sAskingForm
    End Sub

    Public Sub AskMessageBox(ByVal sMessage As String, ByVal sFromText As String)
        'Save parameters
        Message = sMessage
        FromText = sFromText
        IsWithLink = False

        'Call the messagebox
        Call DoMessageBox()
    End Sub

    Public Sub AskMessageBox(ByVal sMessage As String, ByVal sFromText As String, ByVal sIsWithLink As Boolean)
        'Save parameters
        Message = sMessage
        FromText = sFromText
        IsWithLink = sIsWithLink

        'Call the messagebox
        Call DoMessageBox()
    End Sub

    'Private members and functions
    Private Sub DoMessageBox()

        'Messagebox is the ONLY function that runs on the root mythread
        If Thread.CurrentThread.Name = Threads.strFrRootThread Then
            'Call the messagebox function
            Call MessageBox()
        Else
            'Only invoke when the form has a handle
            If Form.IsHandleCreated Then
                'Call the messagebox function in safe thread
                Form.Invoke(New NotifyStreamData(AddressOf Me.MessageBox))
            End If
        End If
    End Sub

    'Delegate
    Private Delegate Sub NotifyStreamData()

    ''' <summary>
    ''' Runs directly on the root thread, or through Form.Invoke from others. Invoke blocks the
    ''' caller until the dialog closes. With no form handle yet, nothing is shown.
    ''' </summary>
    Private Sub MessageBox()
        Try
            'Build a form
            Dim frm As New FormSecond(Form)
            frm.BuildForm(NoObfFormTypes.strFrFormAskAndMessagebox)

            'Set title and look
            If FromText = InterfaceTexts.strFrInterfaceInformation Then
                'Get style
                frm.Icon = My.Resources.Resource1.messageinfo
            ElseIf FromText = InterfaceTexts.strFrInterfaceError Then
                'Get style
                frm.Icon = My.Resources.Resource1.messageerror
            End If
            ' Only the information and error titles get an icon; any other title keeps the form
            ' default. Every double-stripe-space string is removed from the message text.
            frm.Text = FromText

            'Set message text
            frm.myTextbox1.Text = Message.Replace(MiscStrings.strFrMiscDoubleStripeSpace, String.Empty)

            'Link?
            frm.myLinkLabel1.Visible = IsWithLink

            'Place the caret at the end of the text
            Call frm.myTextbox1.Select(frm.myTextbox1.Text.Length, 0)

            'Show the form
            frm.ShowDialog(Nothing)
            frm.Dispose()

        Catch ex As Exception
            'Call error handling
            Call New ErrControl(ex).FormErCon()
        End Try
    End Sub

    'Get ask form
    Private Property Form() As FormSecond
        Get
            ' A form passed in as Nothing falls back to the first FormSecond, which Invoke and
            ' IsHandleCreated then use.
            If myForm Is Nothing Then
                myForm = Objects.FrFirstFormSecond
            End If
            Return myForm
        End Get
        Set(ByVal value As FormSecond)
            myForm = value
        End Set
    End Property

End Class
