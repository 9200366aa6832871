<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UltronTab
    Inherits System.Windows.Forms.UserControl

    'Control overrides the dispose method to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'This is required by the Window Form Designer.
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Window Form Designer
    'You can modify it using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BackBtn = New System.Windows.Forms.Button
        Me.URLBox = New System.Windows.Forms.TextBox
        Me.GoBtn = New System.Windows.Forms.Button
        Me.BrowserPnl = New System.Windows.Forms.Panel
        Me.UltronBrowser = New System.Windows.Forms.WebBrowser
        Me.OptionsBtn = New System.Windows.Forms.Button
        Me.BrowserPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'BackBtn
        '
        Me.BackBtn.Enabled = False
        Me.BackBtn.Location = New System.Drawing.Point(3, 3)
        Me.BackBtn.Name = "BackBtn"
        Me.BackBtn.Size = New System.Drawing.Size(60, 23)
        Me.BackBtn.TabIndex = 0
        Me.BackBtn.Text = "Back"
        Me.BackBtn.UseVisualStyleBackColor = True
        '
        'URLBox
        '
        Me.URLBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.URLBox.Location = New System.Drawing.Point(69, 5)
        Me.URLBox.Name = "URLBox"
        Me.URLBox.Size = New System.Drawing.Size(401, 20)
        Me.URLBox.TabIndex = 1
        '
        'GoBtn
        '
        Me.GoBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GoBtn.Location = New System.Drawing.Point(476, 3)
        Me.GoBtn.Name = "GoBtn"
        Me.GoBtn.Size = New System.Drawing.Size(75, 23)
        Me.GoBtn.TabIndex = 2
        Me.GoBtn.Text = "Go/Refresh"
        Me.GoBtn.UseVisualStyleBackColor = True
        '
        'BrowserPnl
        '
        Me.BrowserPnl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowserPnl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BrowserPnl.Controls.Add(Me.UltronBrowser)
        Me.BrowserPnl.Location = New System.Drawing.Point(0, 27)
        Me.BrowserPnl.Name = "BrowserPnl"
        Me.BrowserPnl.Size = New System.Drawing.Size(620, 388)
        Me.BrowserPnl.TabIndex = 3
        '
        'UltronBrowser
        '
        Me.UltronBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltronBrowser.Location = New System.Drawing.Point(0, 0)
        Me.UltronBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.UltronBrowser.Name = "UltronBrowser"
        Me.UltronBrowser.ScriptErrorsSuppressed = True
        Me.UltronBrowser.Size = New System.Drawing.Size(616, 384)
        Me.UltronBrowser.TabIndex = 0
        '
        'OptionsBtn
        '
        Me.OptionsBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionsBtn.Location = New System.Drawing.Point(557, 3)
        Me.OptionsBtn.Name = "OptionsBtn"
        Me.OptionsBtn.Size = New System.Drawing.Size(60, 23)
        Me.OptionsBtn.TabIndex = 4
        Me.OptionsBtn.Text = "Options"
        Me.OptionsBtn.UseVisualStyleBackColor = True
        '
        'UltronTab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.OptionsBtn)
        Me.Controls.Add(Me.BrowserPnl)
        Me.Controls.Add(Me.GoBtn)
        Me.Controls.Add(Me.URLBox)
        Me.Controls.Add(Me.BackBtn)
        Me.Name = "UltronTab"
        Me.Size = New System.Drawing.Size(620, 415)
        Me.BrowserPnl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BackBtn As System.Windows.Forms.Button
    Friend WithEvents URLBox As System.Windows.Forms.TextBox
    Friend WithEvents GoBtn As System.Windows.Forms.Button
    Friend WithEvents BrowserPnl As System.Windows.Forms.Panel
    Friend WithEvents UltronBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents OptionsBtn As System.Windows.Forms.Button

End Class
