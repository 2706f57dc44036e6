' Stand-in for Internet Explorer: the browser window's layout.
Partial Class BrowserForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.panelAddress = New System.Windows.Forms.Panel()
        Me.textAddress = New System.Windows.Forms.TextBox()
        Me.buttonGo = New System.Windows.Forms.Button()
        Me.toolbar1 = New IxreTra.IxreTraToolbar()
        Me.panelPage = New System.Windows.Forms.FlowLayoutPanel()
        Me.panelAddress.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelAddress
        '
        Me.panelAddress.Controls.Add(Me.textAddress)
        Me.panelAddress.Controls.Add(Me.buttonGo)
        Me.panelAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelAddress.Height = 28
        '
        'textAddress
        '
        Me.textAddress.Location = New System.Drawing.Point(4, 4)
        Me.textAddress.Name = "textAddress"
        Me.textAddress.Size = New System.Drawing.Size(600, 20)
        '
        'buttonGo
        '
        Me.buttonGo.Location = New System.Drawing.Point(610, 2)
        Me.buttonGo.Name = "buttonGo"
        Me.buttonGo.Size = New System.Drawing.Size(50, 24)
        Me.buttonGo.Text = "Go"
        AddHandler Me.buttonGo.Click, AddressOf Me.buttonGo_Click
        '
        'toolbar
        '
        Me.toolbar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.toolbar1.Name = "toolbar1"
        '
        'panelPage
        '
        Me.panelPage.AutoScroll = True
        Me.panelPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelPage.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.panelPage.Name = "panelPage"
        Me.panelPage.Padding = New System.Windows.Forms.Padding(10)
        Me.panelPage.WrapContents = False
        '
        'BrowserForm
        '
        Me.AcceptButton = Me.buttonGo
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.panelPage)
        Me.Controls.Add(Me.toolbar1)
        Me.Controls.Add(Me.panelAddress)
        Me.Name = "BrowserForm"
        Me.Text = "Browser (Internet Explorer stand-in)"
        AddHandler Me.Shown, AddressOf Me.BrowserForm_Shown
        AddHandler Me.FormClosed, AddressOf Me.BrowserForm_FormClosed
        Me.panelAddress.ResumeLayout(False)
        Me.panelAddress.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

#End Region

    Private panelAddress As System.Windows.Forms.Panel
    Private textAddress As System.Windows.Forms.TextBox
    Private buttonGo As System.Windows.Forms.Button
    Private toolbar1 As IxreTra.IxreTraToolbar
    Private panelPage As System.Windows.Forms.FlowLayoutPanel
End Class
