<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaskbar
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
        Me.components = New System.ComponentModel.Container()
        Me.timRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.pnlWindows = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'timRefresh
        '
        Me.timRefresh.Enabled = True
        Me.timRefresh.Interval = 300
        '
        'cmdExit
        '
        Me.cmdExit.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExit.Location = New System.Drawing.Point(780, 0)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(20, 27)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.TabStop = False
        Me.cmdExit.Text = "X"
        Me.cmdExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'pnlWindows
        '
        Me.pnlWindows.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWindows.Location = New System.Drawing.Point(0, 0)
        Me.pnlWindows.Name = "pnlWindows"
        Me.pnlWindows.Size = New System.Drawing.Size(780, 27)
        Me.pnlWindows.TabIndex = 3
        '
        'frmTaskbar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 27)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlWindows)
        Me.Controls.Add(Me.cmdExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmTaskbar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Taskbar Labels"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents timRefresh As Timer
    Friend WithEvents cmdExit As Button
    Friend WithEvents pnlWindows As Panel
End Class
