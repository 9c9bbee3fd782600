''' <summary>
''' Lets the caller view and edit a wait count, output folder and serial key. The caller sets the
''' properties before showing the form, and the Shown handler copies them into the controls. Only OK
''' copies the controls back into the backing fields, so Cancel leaves the properties unchanged. An
''' emptied output box refills with the user's Documents folder, and the browse button opens a
''' folder picker at the current text.
''' </summary>
Public Class SettingDialog

    Public Property WaitCount As Integer
        Get
            Return fWaitCount
        End Get
        Set(value As Integer)
            fWaitCount = value
        End Set
    End Property
    Private fWaitCount As Integer

    Public Property OutputFolder As String
        Get
            Return fOutputFolder
        End Get
        Set(value As String)
            fOutputFolder = value
        End Set
    End Property
    Private fOutputFolder As String

    Public Property SerialKey As String
        Get
            Return fSerialKey
        End Get
        Set(value As String)
            fSerialKey = value
        End Set
    End Property
    Private fSerialKey As String


    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Convert.ToInt32 rounds the decimal control value to the nearest integer, with halves
        ' going to the even neighbour.
        fWaitCount = Convert.ToInt32(WaitNumericUpDown.Value)
        fOutputFolder = OutputTextBox.Text
        fSerialKey = SerialTextBox.Text
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SettingDialog_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' A WaitCount outside the control's Minimum/Maximum throws ArgumentOutOfRangeException
        ' here.
        WaitNumericUpDown.Value = fWaitCount
        OutputTextBox.Text = fOutputFolder
        SerialTextBox.Text = fSerialKey
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        FolderBrowserDialog1.SelectedPath = OutputTextBox.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            OutputTextBox.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub OutputTextBox_LostFocus(sender As System.Object, e As System.EventArgs) Handles OutputTextBox.LostFocus
        ' Only an exactly empty string is replaced; whitespace is kept.
        If OutputTextBox.Text = "" Then
            OutputTextBox.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If
    End Sub
End Class
