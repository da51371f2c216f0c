' Shows one process's main window as a small clickable tile with its title and executable icon.
' The constructor stores the process, its title and its window handle. A click brings that window
' to the front. Hover and leave on the icon or label raise events that pass the tile itself to
' whatever hosts it.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Public Class ucWindow
    Private sModule As String = "ucWindow"

    Public Event ErrorRaised(ByVal oDetail As ErrorLog.ErrorDetail)

    Public Event MouseHovering(ByVal oWindow As ucWindow)

    Public Event MouseLeft(ByVal oWindow As ucWindow)

    Public Process As Process

    Public Title As String

    Public HWnd As Integer

    Private oIcon As Icon

    Public Sub New(oProcess As Process)

        Try : InitializeComponent()

            Process = oProcess 'store for activation (click)
            lblText.Text = oProcess.MainWindowTitle 'display title
            Title = lblText.Text
            HWnd = oProcess.MainWindowHandle

            ' Failure to read the module list or extract the icon is swallowed, so the tile is
            ' still built, just without an image.
            Try 'get application icon

                ' Only the first module whose path ends in ".exe", compared in lower case,
                ' supplies the icon.
                For Each oModule As ProcessModule In oProcess.Modules
                    If oModule.FileName.ToLower.EndsWith(".exe") Then

                        oIcon = Icon.ExtractAssociatedIcon(oModule.FileName)

                        picIcon.Image = oIcon.ToBitmap

                        Exit For 'shouldn't be more than one .exe

                    End If

                Next

            Catch

            End Try

        Catch ex As Exception : Throw New Exception(sModule & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, ex)

        End Try

    End Sub

    Private Sub ucWindow_Click(sender As Object, e As EventArgs) Handles Me.Click, picIcon.Click, lblText.Click

        ' Activation uses the process's title as read at click time, not the stored Title; errors
        ' are logged through frmSettings.EL instead of thrown.
        Try : AppActivate(Process.MainWindowTitle)

        Catch ex As Exception : frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))

        End Try

    End Sub

    Private Sub ucWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try : Me.BackColor = Color.Transparent 'so will show taskbar

            picIcon.BackColor = Color.Transparent
            pnlLeft.BackColor = Color.Transparent
            pnlText.BackColor = Color.Transparent
            lblText.BackColor = Color.Transparent

        Catch ex As Exception : Throw New Exception(sModule & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name & ":" & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Only the icon and label are wired, so hovering over bare background raises nothing.
    ''' </summary>
    Private Sub picIcon_MouseHover(sender As Object, e As EventArgs) Handles picIcon.MouseHover, lblText.MouseHover

        RaiseEvent MouseHovering(Me)

    End Sub

    Private Sub picIcon_MouseLeave(sender As Object, e As EventArgs) Handles picIcon.MouseLeave, lblText.MouseLeave

        RaiseEvent MouseLeft(Me)

    End Sub

End Class
