<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThumbnail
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
        Me.pnlBorder = New System.Windows.Forms.Panel()
        Me.pnlInner = New System.Windows.Forms.Panel()
        Me.picThumbnail = New System.Windows.Forms.PictureBox()
        Me.lblText = New System.Windows.Forms.Label()
        Me.pnlBorder.SuspendLayout()
        Me.pnlInner.SuspendLayout()
        CType(Me.picThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBorder
        '
        Me.pnlBorder.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBorder.Controls.Add(Me.pnlInner)
        Me.pnlBorder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBorder.Location = New System.Drawing.Point(0, 0)
        Me.pnlBorder.Name = "pnlBorder"
        Me.pnlBorder.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlBorder.Size = New System.Drawing.Size(246, 196)
        Me.pnlBorder.TabIndex = 0
        '
        'pnlInner
        '
        Me.pnlInner.BackColor = System.Drawing.SystemColors.Control
        Me.pnlInner.Controls.Add(Me.picThumbnail)
        Me.pnlInner.Controls.Add(Me.lblText)
        Me.pnlInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInner.Location = New System.Drawing.Point(3, 3)
        Me.pnlInner.Name = "pnlInner"
        Me.pnlInner.Size = New System.Drawing.Size(238, 188)
        Me.pnlInner.TabIndex = 0
        '
        'picThumbnail
        '
        Me.picThumbnail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picThumbnail.Location = New System.Drawing.Point(0, 0)
        Me.picThumbnail.Name = "picThumbnail"
        Me.picThumbnail.Size = New System.Drawing.Size(238, 148)
        Me.picThumbnail.TabIndex = 5
        Me.picThumbnail.TabStop = False
        '
        'lblText
        '
        Me.lblText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblText.Location = New System.Drawing.Point(0, 148)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(238, 40)
        Me.lblText.TabIndex = 4
        Me.lblText.Text = "lblText"
        '
        'frmThumbnail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 196)
        Me.Controls.Add(Me.pnlBorder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmThumbnail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmThumbnail"
        Me.pnlBorder.ResumeLayout(False)
        Me.pnlInner.ResumeLayout(False)
        CType(Me.picThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlBorder As Panel
    Friend WithEvents pnlInner As Panel
    Friend WithEvents picThumbnail As PictureBox
    Friend WithEvents lblText As Label
End Class
