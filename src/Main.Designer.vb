Partial Class Main

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.FormMenu = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.AppTitle = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.scantab = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.scannertab = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.restoretab = New System.Windows.Forms.Panel()
        Me.lvSystemRestorePoints = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.toolboxtab = New System.Windows.Forms.Panel()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormMenu.SuspendLayout()
        Me.scantab.SuspendLayout()
        Me.scannertab.SuspendLayout()
        Me.restoretab.SuspendLayout()
        Me.toolboxtab.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormMenu
        '
        Me.FormMenu.BackColor = System.Drawing.Color.FromArgb(52, 52, 52)
        Me.FormMenu.Controls.Add(Me.PictureBox1)
        Me.FormMenu.Controls.Add(Me.AppTitle)
        Me.FormMenu.Controls.Add(Me.Button4)
        Me.FormMenu.Controls.Add(Me.Button10)
        Me.FormMenu.Controls.Add(Me.Button1)
        Me.FormMenu.Controls.Add(Me.Button2)
        Me.FormMenu.Controls.Add(Me.Button9)
        Me.FormMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormMenu.Name = "FormMenu"
        Me.FormMenu.Size = New System.Drawing.Size(700, 90)
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        '
        'AppTitle
        '
        Me.AppTitle.AutoSize = True
        Me.AppTitle.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold)
        Me.AppTitle.Location = New System.Drawing.Point(38, 9)
        Me.AppTitle.Name = "AppTitle"
        Me.AppTitle.Text = "Telvevik Personal Cleaner"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button4.Location = New System.Drawing.Point(631, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(30, 30)
        Me.Button4.Text = "0"
        '
        'Button10
        '
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.FlatAppearance.BorderSize = 0
        Me.Button10.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button10.Location = New System.Drawing.Point(666, 4)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(30, 30)
        Me.Button10.Text = "r"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(3, 50)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 36)
        Me.Button1.Text = "Scan"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(136, 50)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(130, 36)
        Me.Button2.Text = "Restore Points"
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Location = New System.Drawing.Point(269, 50)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(130, 36)
        Me.Button9.Text = "Toolbox"
        '
        'scantab
        '
        Me.scantab.Controls.Add(Me.Button3)
        Me.scantab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scantab.Name = "scantab"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(270, 140)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(160, 50)
        Me.Button3.Text = "Scan now"
        '
        'scannertab
        '
        Me.scannertab.Controls.Add(Me.Label21)
        Me.scannertab.Controls.Add(Me.Label18)
        Me.scannertab.Controls.Add(Me.Label17)
        Me.scannertab.Controls.Add(Me.Label15)
        Me.scannertab.Controls.Add(Me.Button6)
        Me.scannertab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scannertab.Name = "scannertab"
        Me.scannertab.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold)
        Me.Label21.Location = New System.Drawing.Point(20, 20)
        Me.Label21.Name = "Label21"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 60)
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(20, 90)
        Me.Label17.Name = "Label17"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(20, 120)
        Me.Label15.Name = "Label15"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Location = New System.Drawing.Point(20, 160)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(160, 50)
        Me.Button6.Text = "Clean"
        '
        'restoretab
        '
        Me.restoretab.Controls.Add(Me.lvSystemRestorePoints)
        Me.restoretab.Controls.Add(Me.Button5)
        Me.restoretab.Controls.Add(Me.Button7)
        Me.restoretab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.restoretab.Name = "restoretab"
        Me.restoretab.Visible = False
        '
        'lvSystemRestorePoints
        '
        Me.lvSystemRestorePoints.BackColor = System.Drawing.Color.FromArgb(52, 52, 52)
        Me.lvSystemRestorePoints.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvSystemRestorePoints.ForeColor = System.Drawing.Color.White
        Me.lvSystemRestorePoints.FullRowSelect = True
        Me.lvSystemRestorePoints.Location = New System.Drawing.Point(10, 10)
        Me.lvSystemRestorePoints.MultiSelect = False
        Me.lvSystemRestorePoints.Name = "lvSystemRestorePoints"
        Me.lvSystemRestorePoints.Size = New System.Drawing.Size(680, 290)
        Me.lvSystemRestorePoints.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Sequence"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 300
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Type"
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Created"
        Me.ColumnHeader4.Width = 200
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(10, 310)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 36)
        Me.Button5.Text = "Refresh"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Location = New System.Drawing.Point(140, 310)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(120, 36)
        Me.Button7.Text = "Remove"
        '
        'toolboxtab
        '
        Me.toolboxtab.Controls.Add(Me.Panel20)
        Me.toolboxtab.Controls.Add(Me.Panel13)
        Me.toolboxtab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.toolboxtab.Name = "toolboxtab"
        Me.toolboxtab.Visible = False
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.FromArgb(52, 52, 52)
        Me.Panel20.Controls.Add(Me.Label33)
        Me.Panel20.Location = New System.Drawing.Point(20, 20)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(200, 100)
        '
        'Label33
        '
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Service Manager"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(52, 52, 52)
        Me.Panel13.Controls.Add(Me.Label27)
        Me.Panel13.Location = New System.Drawing.Point(240, 20)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(200, 100)
        '
        'Label27
        '
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "System Information"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = Me.Icon
        Me.NotifyIcon1.Text = "Telvevik Personal Cleaner"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'Main
        '
        Me.BackColor = System.Drawing.Color.FromArgb(41, 41, 41)
        Me.ClientSize = New System.Drawing.Size(700, 450)
        Me.Controls.Add(Me.scantab)
        Me.Controls.Add(Me.scannertab)
        Me.Controls.Add(Me.restoretab)
        Me.Controls.Add(Me.toolboxtab)
        Me.Controls.Add(Me.FormMenu)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Telvevik Personal Cleaner"
        Me.FormMenu.ResumeLayout(False)
        Me.FormMenu.PerformLayout()
        Me.scantab.ResumeLayout(False)
        Me.scannertab.ResumeLayout(False)
        Me.scannertab.PerformLayout()
        Me.restoretab.ResumeLayout(False)
        Me.toolboxtab.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
