Public Class UltronTab

    ''' <summary>
    ''' Longer titles keep their first 32 characters plus "...", so a 40-character title becomes a
    ''' 35-character caption.
    ''' </summary>
    Private Const DOCUMENTTITLE_MAX As Integer = 32
    Private m_tpParent As TabPage

    ''' <summary>
    ''' Without a parent tab page, title changes never update any caption.
    ''' </summary>
    Public Sub New(Optional ByVal tpParent As TabPage = Nothing)

        'Load the Control items
        InitializeComponent()

        'Set your parent
        m_tpParent = tpParent

    End Sub

    'Use this function to initially navigate to a URL without firing events
    Public Sub NavigateTo(ByVal url As String)

        'First, Navigate to the URL
        UltronBrowser.Navigate(url)

        'Second, update the address box
        URLBox.Text = url

    End Sub

    ''' <summary>
    ''' Navigating to the same text again reloads the page, which is what makes this button
    ''' Go/Refresh.
    ''' </summary>
    Private Sub GoBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoBtn.Click

        'Navigate to what the user has typed in
        UltronBrowser.Navigate(URLBox.Text)

    End Sub

    ''' <summary>
    ''' The Back button starts disabled, and this keeps it in step with the browser history.
    ''' </summary>
    Private Sub UltronBrowser_BackChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltronBrowser.CanGoBackChanged

        'Enable/Disable Back Button
        BackBtn.Enabled = UltronBrowser.CanGoBack

    End Sub

    Private Sub UltronBrowser_TitleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltronBrowser.DocumentTitleChanged

        'Check if we have a parent first
        If m_tpParent IsNot Nothing Then

            'Use the title that we have
            Dim strTitle As String = UltronBrowser.DocumentTitle

            'Check the length of it
            If strTitle.Length > DOCUMENTTITLE_MAX Then
                'Too long; Cut it down to size
                strTitle = strTitle.Substring(0, DOCUMENTTITLE_MAX) & "..."
            End If

            'Update the parents title
            m_tpParent.Text = strTitle

        End If
    End Sub

    ''' <summary>
    ''' This overwrites whatever the user typed with the address that actually loaded.
    ''' </summary>
    Private Sub UltronBrowser_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltronBrowser.DocumentCompleted

        'Update the box with the Current URL
        URLBox.Text = UltronBrowser.Url.ToString

    End Sub

    'This is fired when the site tries to open a new window
    Private Sub UltronBrowser_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles UltronBrowser.NewWindow

        'Since we don't yet support popup windows, cancel it
        e.Cancel = True

    End Sub

    Private Sub BackBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackBtn.Click

        'Tell the browser to go back
        UltronBrowser.GoBack()

    End Sub

    Private Sub OptionsBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionsBtn.Click

        'Show Options
        System.Diagnostics.Process.Start("rundll32.exe", "shell32.dll,Control_RunDLL inetcpl.cpl")

    End Sub
End Class
