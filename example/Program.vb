' Hosts one UltronTab on the only TabPage of a TabControl, as a tabbed browser would.
Module Program

    Sub Main(ByVal args As String())

        Dim frm As New Form With {.Text = "Ultron", .Size = New System.Drawing.Size(660, 480)}
        Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
        Dim page As New TabPage
        Dim tab As New Ultron.UltronTab(page) With {.Dock = DockStyle.Fill}

        page.Controls.Add(tab)
        tabs.TabPages.Add(page)
        frm.Controls.Add(tabs)
        tab.NavigateTo(If(args.Length > 0, args(0), "about:blank"))
        Application.Run(frm)

    End Sub

End Module
