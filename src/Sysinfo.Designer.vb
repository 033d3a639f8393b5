<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sysinfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rtbCompInfo = New System.Windows.Forms.RichTextBox()
        Me.lvDrives = New System.Windows.Forms.ListView()
        Me.ColumnHeaderDrive = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderFormat = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderLabel = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderTotal = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderFree = New System.Windows.Forms.ColumnHeader()
        Me.lvMemory = New System.Windows.Forms.ListView()
        Me.ColumnHeaderMemFree = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderMemTotal = New System.Windows.Forms.ColumnHeader()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'rtbCompInfo
        '
        Me.rtbCompInfo.Location = New System.Drawing.Point(12, 12)
        Me.rtbCompInfo.Name = "rtbCompInfo"
        Me.rtbCompInfo.ReadOnly = True
        Me.rtbCompInfo.Size = New System.Drawing.Size(560, 260)
        '
        'lvDrives
        '
        Me.lvDrives.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderDrive, Me.ColumnHeaderFormat, Me.ColumnHeaderLabel, Me.ColumnHeaderTotal, Me.ColumnHeaderFree})
        Me.lvDrives.Location = New System.Drawing.Point(12, 280)
        Me.lvDrives.Name = "lvDrives"
        Me.lvDrives.Size = New System.Drawing.Size(560, 110)
        Me.lvDrives.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderDrive
        '
        Me.ColumnHeaderDrive.Text = "Drive"
        Me.ColumnHeaderDrive.Width = 110
        '
        'ColumnHeaderFormat
        '
        Me.ColumnHeaderFormat.Text = "Format"
        Me.ColumnHeaderFormat.Width = 80
        '
        'ColumnHeaderLabel
        '
        Me.ColumnHeaderLabel.Text = "Label"
        Me.ColumnHeaderLabel.Width = 110
        '
        'ColumnHeaderTotal
        '
        Me.ColumnHeaderTotal.Text = "Total"
        Me.ColumnHeaderTotal.Width = 100
        '
        'ColumnHeaderFree
        '
        Me.ColumnHeaderFree.Text = "Free"
        Me.ColumnHeaderFree.Width = 130
        '
        'lvMemory
        '
        Me.lvMemory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderMemFree, Me.ColumnHeaderMemTotal})
        Me.lvMemory.Location = New System.Drawing.Point(12, 398)
        Me.lvMemory.Name = "lvMemory"
        Me.lvMemory.Size = New System.Drawing.Size(300, 50)
        Me.lvMemory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderMemFree
        '
        Me.ColumnHeaderMemFree.Text = "Free memory"
        Me.ColumnHeaderMemFree.Width = 140
        '
        'ColumnHeaderMemTotal
        '
        Me.ColumnHeaderMemTotal.Text = "Total memory"
        Me.ColumnHeaderMemTotal.Width = 140
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(472, 410)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.Text = "Save"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "txt"
        Me.SaveFileDialog1.Filter = "Text files|*.txt"
        '
        'Sysinfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 460)
        Me.Controls.Add(Me.rtbCompInfo)
        Me.Controls.Add(Me.lvDrives)
        Me.Controls.Add(Me.lvMemory)
        Me.Controls.Add(Me.btnSave)
        Me.Name = "Sysinfo"
        Me.Text = "System Information"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtbCompInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents lvDrives As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderDrive As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderFormat As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderLabel As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderTotal As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderFree As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvMemory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderMemFree As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderMemTotal As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
