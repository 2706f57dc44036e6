Partial Class IxreTraToolbar
    Inherits UserControl

    Private components As System.ComponentModel.IContainer = Nothing

    ''' <summary>
    ''' Stopping the toolbar stops its LoginThread.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            SetSite(Nothing)
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"

    Private Sub InitializeComponent()
        Me.toolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.buttonLogin = New System.Windows.Forms.ToolStripButton()
        Me.buttonSettings = New System.Windows.Forms.ToolStripButton()
        Me.buttonRecord = New System.Windows.Forms.ToolStripButton()
        Me.separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.saveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.toolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStrip1
        '
        Me.toolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.buttonLogin, Me.buttonSettings, Me.buttonRecord, Me.separator1})
        Me.toolStrip1.Name = "toolStrip1"
        '
        'buttonLogin
        '
        Me.buttonLogin.Name = "buttonLogin"
        Me.buttonLogin.Text = "Login"
        AddHandler Me.buttonLogin.Click, AddressOf Me.buttonLogin_Click
        '
        'buttonSettings
        '
        Me.buttonSettings.Name = "buttonSettings"
        Me.buttonSettings.Text = "Settings"
        AddHandler Me.buttonSettings.Click, AddressOf Me.buttonSettings_Click
        '
        'buttonRecord
        '
        Me.buttonRecord.Name = "buttonRecord"
        Me.buttonRecord.Text = "Record"
        AddHandler Me.buttonRecord.Click, AddressOf Me.buttonRecord_Click
        '
        'saveFileDialog1
        '
        Me.saveFileDialog1.Filter = "Login Information|*.lo"
        Me.saveFileDialog1.Title = "Export the login information of IxreTra"
        '
        'openFileDialog1
        '
        Me.openFileDialog1.Filter = "Login Information|*.lo|All Files|*.*"
        Me.openFileDialog1.Title = "Import login information to IxreTra"
        '
        'IxreTraToolbar
        '
        Me.Controls.Add(Me.toolStrip1)
        Me.Name = "IxreTraToolbar"
        Me.Size = New System.Drawing.Size(600, 27)
        Me.toolStrip1.ResumeLayout(False)
        Me.toolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

    Private toolStrip1 As System.Windows.Forms.ToolStrip
    Private buttonLogin As System.Windows.Forms.ToolStripButton
    Private buttonSettings As System.Windows.Forms.ToolStripButton
    Private buttonRecord As System.Windows.Forms.ToolStripButton
    Private separator1 As System.Windows.Forms.ToolStripSeparator
    Private saveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
