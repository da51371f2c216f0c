Namespace ErrorLog

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class ucErrorLog
        Inherits System.Windows.Forms.UserControl

        Public Sub New()
            InitializeComponent()
        End Sub

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.lvwLog = New System.Windows.Forms.ListView()
            Me.colTime = New System.Windows.Forms.ColumnHeader()
            Me.colState = New System.Windows.Forms.ColumnHeader()
            Me.colMessage = New System.Windows.Forms.ColumnHeader()
            Me.colSource = New System.Windows.Forms.ColumnHeader()
            Me.colCount = New System.Windows.Forms.ColumnHeader()
            Me.cmdShowHide = New System.Windows.Forms.Button()
            Me.lblStatus = New System.Windows.Forms.Label()
            Me.SuspendLayout()
            '
            'lvwLog
            '
            Me.lvwLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTime, Me.colState, Me.colMessage, Me.colSource, Me.colCount})
            Me.lvwLog.Dock = System.Windows.Forms.DockStyle.Fill
            Me.lvwLog.FullRowSelect = True
            Me.lvwLog.Name = "lvwLog"
            Me.lvwLog.View = System.Windows.Forms.View.Details
            Me.colTime.Text = "Time"
            Me.colState.Text = "State"
            Me.colMessage.Text = "Message"
            Me.colSource.Text = "Source"
            Me.colCount.Text = "Count"
            '
            'cmdShowHide
            '
            Me.cmdShowHide.Dock = System.Windows.Forms.DockStyle.Right
            Me.cmdShowHide.Name = "cmdShowHide"
            Me.cmdShowHide.Size = New System.Drawing.Size(20, 72)
            Me.cmdShowHide.Text = "-"
            '
            'lblStatus
            '
            Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.lblStatus.Name = "lblStatus"
            Me.lblStatus.Size = New System.Drawing.Size(800, 16)
            '
            'ucErrorLog
            '
            Me.Controls.Add(Me.lvwLog)
            Me.Controls.Add(Me.cmdShowHide)
            Me.Controls.Add(Me.lblStatus)
            Me.Name = "ucErrorLog"
            Me.Size = New System.Drawing.Size(800, 72)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents lvwLog As ListView
        Friend WithEvents colTime As ColumnHeader
        Friend WithEvents colState As ColumnHeader
        Friend WithEvents colMessage As ColumnHeader
        Friend WithEvents colSource As ColumnHeader
        Friend WithEvents colCount As ColumnHeader
        Friend WithEvents cmdShowHide As Button
        Friend WithEvents lblStatus As Label
    End Class

End Namespace
