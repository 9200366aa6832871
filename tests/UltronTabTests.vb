' Each job of UltronTab, on a TabPage as a host program makes it, over pages written to a temp folder.
Public Class UltronTabTests

    ''' <summary>
    ''' Field initializers run for each new instance, so every test gets its own random temp folder
    ''' and a fresh tab.
    ''' </summary>
    Private ReadOnly m_folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly m_page As New TabPage
    Private ReadOnly m_tab As New Ultron.UltronTab(m_page)

    'Writes a page and gives its address
    Private Function Page(ByVal name As String, ByVal title As String, Optional ByVal script As String = "") As String
        ' The title and optional script go inside head, and writing the same name again overwrites
        ' the page.
        File.WriteAllText(Path.Combine(m_folder, name), "<html><head><title>" & title & "</title>" & script & "</head></html>")
        Return New Uri(Path.Combine(m_folder, name)).ToString
    End Function

    'Lets the loads that are queued on the control finish
    Private Sub Settle()
        ' This pumps the message loop 20 times with 10 ms pauses, about 200 ms in all.
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    Private Sub Go(ByVal url As String)
        ' The controls are looked up by name and driven as a user would drive them.
        m_tab.Controls("URLBox").Text = url
        CType(m_tab.Controls("GoBtn"), Button).PerformClick()
        Settle()
    End Sub

    <Fact>
    Public Sub NavigateToShowsShortenedTitleAndLoadedAddress()
        Dim url As String = Page("a.html", New String("t"c, 40))
        ' The test expects the "/./" form to be resolved, so the box shows the loaded address, not
        ' the typed one.
        m_tab.NavigateTo(url.Replace("/a.html", "/./a.html"))
        Settle()
        ' A 40-character title should become 32 characters plus "...", 35 in all.
        Assert.Equal(New String("t"c, 32) & "...", m_page.Text)
        Assert.Equal(url, m_tab.Controls("URLBox").Text)

        ' A tab with no TabPage should still load and show its address.
        Dim orphan As New Ultron.UltronTab()
        orphan.NavigateTo(url)
        Settle()
        Assert.Equal(url, orphan.Controls("URLBox").Text)
    End Sub

    <Fact>
    Public Sub GoRefreshLoadsTypedAddressAndReloads()
        m_tab.NavigateTo(Page("a.html", "First"))
        Settle()
        Dim url As String = Page("b.html", "Second")
        Go(url)
        Assert.Equal("Second", m_page.Text)
        ' Go is pressed on the same address after the file changes, so the new title proves the
        ' page was reloaded.
        Page("b.html", "Rewritten")
        Go(url)
        Assert.Equal("Rewritten", m_page.Text)
    End Sub

    <Fact>
    Public Sub BackFollowsHistory()
        Dim first As String = Page("a.html", "First")
        m_tab.NavigateTo(first)
        Settle()
        Dim back As Button = CType(m_tab.Controls("BackBtn"), Button)
        Assert.False(back.Enabled)
        Go(Page("b.html", "Second"))
        Assert.True(back.Enabled)
        back.PerformClick()
        Settle()
        Assert.Equal("First", m_page.Text)
        Assert.Equal(first, m_tab.Controls("URLBox").Text)
        Assert.False(back.Enabled)
    End Sub

    <Fact>
    Public Sub PopupIsBlocked()
        Page("b.html", "Popup")
        ' The script opens a second page, yet the tab must stay on the opener.
        Dim url As String = Page("a.html", "Opener", "<script>window.open('b.html')</script>")
        m_tab.NavigateTo(url)
        Settle()
        Assert.Equal("Opener", m_page.Text)
        Assert.Equal(url, m_tab.Controls("URLBox").Text)
    End Sub

    <Fact>
    Public Sub OptionsAsksForInternetOptions()
        Dim record As String = Path.Combine(m_folder, "record")
        Dim program As String = Path.Combine(m_folder, "rundll32.exe")
        ' This shell script named rundll32.exe writes its arguments to the record file.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo ""$*"" > " & record & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & program).WaitForExit()
        ' The folder goes first on the colon-separated PATH, so this script is found before any
        ' other.
        Environment.SetEnvironmentVariable("PATH", m_folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        CType(m_tab.Controls("OptionsBtn"), Button).PerformClick()
        ' Polls for up to 5 seconds (100 × 50 ms) until the record has content.
        For i As Integer = 1 To 100
            If File.Exists(record) AndAlso File.ReadAllText(record) <> "" Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.Equal("shell32.dll,Control_RunDLL inetcpl.cpl", File.ReadAllText(record).Trim())
    End Sub

End Class
