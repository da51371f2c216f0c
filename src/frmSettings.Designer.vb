<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.EL = New ErrorLog.ucErrorLog()
        Me.SuspendLayout()
        '
        'EL
        '
        Me.EL.CollapseRepeatingMessages = True
        Me.EL.ColumnWidths = CType(resources.GetObject("EL.ColumnWidths"), System.Collections.Generic.List(Of Integer))
        Me.EL.DebugPrint = True
        Me.EL.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.EL.Location = New System.Drawing.Point(0, 378)
        Me.EL.LogWindowsEvents = True
        Me.EL.LogWindowsName = "ErrorLog"
        Me.EL.Name = "EL"
        Me.EL.ShowHideButton = True
        Me.EL.ShowStatusBar = False
        Me.EL.Size = New System.Drawing.Size(800, 72)
        Me.EL.TabIndex = 2
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.EL)
        Me.Name = "frmSettings"
        Me.Text = "frmSettings"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents EL As ErrorLog.ucErrorLog
End Class
