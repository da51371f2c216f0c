<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucWindow
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso picIcon.Image IsNot Nothing Then picIcon.Image.Dispose()
            If disposing AndAlso oIcon IsNot Nothing Then oIcon.Dispose()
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
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.pnlText = New System.Windows.Forms.Panel()
        Me.lblText = New System.Windows.Forms.Label()
        Me.pnlLeft.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlText.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.LightSalmon
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 24)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(150, 2)
        Me.pnlBottom.TabIndex = 2
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.picIcon)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(24, 24)
        Me.pnlLeft.TabIndex = 4
        '
        'picIcon
        '
        Me.picIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picIcon.Location = New System.Drawing.Point(2, 1)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(20, 20)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picIcon.TabIndex = 4
        Me.picIcon.TabStop = False
        '
        'pnlText
        '
        Me.pnlText.Controls.Add(Me.lblText)
        Me.pnlText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlText.Location = New System.Drawing.Point(24, 4)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(126, 20)
        Me.pnlText.TabIndex = 6
        '
        'lblText
        '
        Me.lblText.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblText.Location = New System.Drawing.Point(-3, 0)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(200, 23)
        Me.lblText.TabIndex = 0
        Me.lblText.Text = "Label1"
        '
        'ucWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlText)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "ucWindow"
        Me.Size = New System.Drawing.Size(150, 26)
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlText.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As Panel
    Friend WithEvents pnlLeft As Panel
    Friend WithEvents picIcon As PictureBox
    Friend WithEvents pnlText As Panel
    Friend WithEvents lblText As Label
End Class
