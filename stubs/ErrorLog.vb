' Stand-in for the ErrorLog library, which this repository does not hold: the members that the
' program calls, each doing its plain work. ucErrorLog's layout is in ucErrorLog.Designer.vb.
Namespace ErrorLog

    Public Enum LogStates
        [Error]
    End Enum

    Public Class ErrorDetail
        Friend State As LogStates
        Friend Message As String
        Friend Detail As String
        Friend Source As String
        Friend Exception As Exception

        Public Sub New(ByVal iState As LogStates, ByVal sMessage As String, ByVal sDetail As String, ByVal sSource As String, ByVal oException As Exception)
            State = iState
            Message = sMessage
            Detail = sDetail
            Source = sSource
            Exception = oException
        End Sub
    End Class

    Public Class ucErrorLog
        Public CollapseRepeatingMessages As Boolean
        Public DebugPrint As Boolean
        Public LogWindowsEvents As Boolean
        Public LogWindowsName As String

        Public WriteOnly Property ColumnWidths As List(Of Integer)
            Set(ByVal oWidths As List(Of Integer))
                For iColumn As Integer = 0 To Math.Min(oWidths.Count, lvwLog.Columns.Count) - 1
                    lvwLog.Columns(iColumn).Width = oWidths(iColumn)
                Next
            End Set
        End Property

        Public WriteOnly Property ShowHideButton As Boolean
            Set(ByVal bShow As Boolean)
                cmdShowHide.Visible = bShow
            End Set
        End Property

        Public WriteOnly Property ShowStatusBar As Boolean
            Set(ByVal bShow As Boolean)
                lblStatus.Visible = bShow
            End Set
        End Property

        ''' <summary>
        ''' Lists the entry (time, state, message, source, count). With CollapseRepeatingMessages, an
        ''' entry equal to the last one is counted on that row instead.
        ''' </summary>
        Public Sub LogMessage(ByVal oDetail As ErrorDetail)
            Dim sTime As String = Now.ToString("HH:mm:ss")
            Dim sMessage As String = oDetail.Message
            If oDetail.Detail <> "" Then sMessage &= " (" & oDetail.Detail & ")"

            Dim oLast As ListViewItem = Nothing
            If lvwLog.Items.Count > 0 Then oLast = lvwLog.Items(lvwLog.Items.Count - 1)

            If CollapseRepeatingMessages AndAlso oLast IsNot Nothing AndAlso oLast.SubItems(2).Text = sMessage AndAlso oLast.SubItems(3).Text = oDetail.Source Then
                oLast.SubItems(0).Text = sTime
                oLast.SubItems(4).Text = CInt(oLast.SubItems(4).Text) + 1
            Else
                lvwLog.Items.Add(New ListViewItem({sTime, oDetail.State.ToString, sMessage, oDetail.Source, "1"}))
            End If

            Dim sText As String = sTime & " " & oDetail.State.ToString & " " & oDetail.Source & ": " & sMessage
            lblStatus.Text = sText
            If oDetail.Exception IsNot Nothing Then sText &= vbNewLine & oDetail.Exception.ToString

            If DebugPrint Then Debug.Print(sText)
            If LogWindowsEvents Then EventLog.WriteEntry(LogWindowsName, sText, EventLogEntryType.Error)
        End Sub

        Private Sub cmdShowHide_Click(sender As Object, e As EventArgs) Handles cmdShowHide.Click
            lvwLog.Visible = Not lvwLog.Visible
        End Sub
    End Class

End Namespace
