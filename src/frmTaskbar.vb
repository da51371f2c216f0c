' Docks this form as a shell application bar on the bottom screen edge and, on each timer tick,
' shows one ucWindow button for each distinct main-window title among running processes.
' oWindowList maps titles to their buttons. Each tick builds a new map that reuses existing
' buttons, and only when the set of titles changes does it dispose dropped buttons and lay the
' panel out again in process-id order. Hovering a button places frmThumbnail above it and attaches
' a DWM thumbnail of that window; leaving hides it. Colours follow the system accent, and every
' handler logs exceptions through frmSettings.EL.
Imports System.Runtime.InteropServices
Imports Extensions.API

Public Class frmTaskbar
  Private sModule As String = "frmTaskbar"
  Public Event ErrorRaised(ByVal oDetail As ErrorLog.ErrorDetail)

  ''' <summary>
  ''' RegisterBar flips this flag, so the same call registers the bar the first time and removes it
  ''' the next.
  ''' </summary>
  Private bBarRegistered As Boolean = False
  ''' <summary>
  ''' Message id from RegisterWindowMessage; WndProc matches incoming messages against it to pick
  ''' out shell notifications.
  ''' </summary>
  Private uCallBack As Integer
  Private iDockedEdge As ABEdge
  ''' <summary>
  ''' Upper limit in pixels on each button's width.
  ''' </summary>
  Private iMaxWidth As Integer = 200
  ''' <summary>
  ''' Last accent applied; CheckColours repaints only when the current accent differs from it.
  ''' </summary>
  Private oAccentColour As Windows.UI.Color

  ''' <summary>
  ''' Keyed by window title, so two processes with the same title share one entry.
  ''' </summary>
  Private oWindowList As New Dictionary(Of String, ucWindow)
  Private oDWM As Dwm.Thumbnail

  Private Sub frmTaskbar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Try
      ' The height is set before registering because ABSetPos uses Me.Size.Height as the bar's
      ' thickness.
      Me.Height = 26

      RegisterBar(ABEdge.ABE_BOTTOM)

      pnlWindows.BackColor = Color.Transparent

      ' Runs after registration, so Me.Top is already the docked position and the popup sits
      ' directly above the bar.
      frmThumbnail.Top = Me.Top - frmThumbnail.Height
      frmThumbnail.Left = 0

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Sub

  Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
    ' The bar is registered at this point, so this call sends ABM_REMOVE and frees the reserved
    ' screen strip before End stops the process.
    RegisterBar(iDockedEdge)

    End
  End Sub

  Private Sub timRefresh_Tick(sender As Object, e As EventArgs) Handles timRefresh.Tick
    Try
      Dim oNewList As New Dictionary(Of String, ucWindow)
      Dim oTitles As New SortedDictionary(Of String, String)
      Dim sTitle As String
      Dim iHWnd As Integer
      Dim bRefresh As Boolean

      For Each oProcess In Process.GetProcesses
        sTitle = oProcess.MainWindowTitle

        ' Titles in this list, and empty titles, get no button.
        If {"Taskbar Labels", "Settings", "Microsoft Text Input Application"}.Contains(sTitle) Then
          'Do nothing

        ElseIf sTitle = "" Then
          'Do nothing

        ElseIf oNewList.Keys.Contains(sTitle) Then
          ' Windows are keyed by title, so a second process with a title already listed is left out.

        ElseIf oWindowList.Keys.Contains(sTitle) Then
          ' The existing control is reused so it is not recreated on every tick.
          oNewList.Add(sTitle, oWindowList(sTitle))
          ' The process id is padded to five digits so the sorted keys follow process id. For
          ' example, id 42 and "Notepad" give "00042-Notepad", which sorts before "01234-Mail".
          oTitles.Add(oProcess.Id.ToString("00000") & "-" & sTitle, sTitle)

        Else
          Dim oWindow As ucWindow
          oWindow = New ucWindow(oProcess)
          AddHandler oWindow.MouseHovering, AddressOf HandleMouseHover
          AddHandler oWindow.MouseLeft, AddressOf HandleMouseLeave
          oNewList.Add(sTitle, oWindow)
          oTitles.Add(oProcess.Id.ToString("00000") & "-" & sTitle, sTitle)
        End If
      Next

      ' A previous title with no matching process main window is still kept while FindWindow finds
      ' a top-level window with exactly that title, which gives a non-zero handle.
      For Each sKey In oWindowList.Keys
        If oNewList.Keys.Contains(sKey) Then
          'Do Nothing
        Else
          iHWnd = CAPI.FindWindow(Nothing, sKey)
          If iHWnd Then
            oNewList.Add(sKey, oWindowList(sKey))
            oTitles.Add(oWindowList(sKey).Process.Id.ToString("00000") & "-" & sKey, sKey)
          End If
        End If
      Next

      ' A relayout is needed when the counts differ or when any old title is absent from the new
      ' map.
      If oWindowList.Count <> oNewList.Count Then
        bRefresh = True

      Else
        For Each sKey In oWindowList.Keys
          If oNewList.Keys.Contains(sKey) Then
            'Do Nothing
          Else
            bRefresh = True
          End If
        Next
      End If

      If bRefresh Then
        For Each sKey In oWindowList.Keys
          ' Only controls that were not carried over are disposed, before the map is swapped.
          If Not oNewList.Keys.Contains(sKey) Then oWindowList(sKey).Dispose()
        Next
        oWindowList = oNewList
        pnlWindows.Controls.Clear()

        Dim iWidth As Integer
        ' The screen width left of the exit button is split evenly. For example, (1920 - 40) / 10
        ' gives 188, while five windows would give 376, which is capped to 200.
        iWidth = Math.Round((SystemInformation.PrimaryMonitorSize.Width - cmdExit.Width) / (oWindowList.Count))
        If iWidth > iMaxWidth Then iWidth = iMaxWidth

        Dim iPos As Integer = 0
        ' The values come out in sorted key order, so buttons run left to right by process id.
        For Each sValue In oTitles.Values
          Dim oWindow As ucWindow
          oWindow = oNewList.Item(sValue)
          pnlWindows.Controls.Add(oWindow)
          oWindow.Left = iPos
          ' Each button is 3 pixels narrower than its slot, which leaves a gap between buttons.
          oWindow.Width = iWidth - 3
          iPos += iWidth
        Next
      End If

      ' Runs on every tick, so an accent change shows up within one tick.
      CheckColours()

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Sub

  Private Sub HandleMouseHover(ByVal oWindow As ucWindow)
    Try
      frmThumbnail.lblText.Text = oWindow.Title
      frmThumbnail.Top = Me.Top - frmThumbnail.Height
      frmThumbnail.Left = oWindow.Left
      frmThumbnail.Show()
      ' Runs after Show, so the thumbnail is drawn into a visible popup.
      RegisterThumbnail(oWindow.HWnd)

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Sub

  Private Sub HandleMouseLeave(ByVal oWindow As ucWindow)
    Try
      frmThumbnail.Hide()

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Sub

  Private Sub RegisterThumbnail(ByVal hWnd As Integer)
    Try
      ' Each hover creates a new thumbnail and replaces the reference held in oDWM.
      oDWM = New Dwm.Thumbnail(frmThumbnail, hWnd)

      Dim oLocation As Point = frmThumbnail.pnlInner.Location
      ' The preview is drawn at pnlInner's position moved inward by the border padding, at
      ' picThumbnail's size.
      oLocation.Offset(frmThumbnail.pnlBorder.Padding.All, frmThumbnail.pnlBorder.Padding.All)
      oDWM.SetDestinationRectangle(New Rectangle(oLocation, frmThumbnail.picThumbnail.Size))
      oDWM.SetVisible(True)

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Sub

  Private Sub CheckColours()
    Try
      Dim oSettings As New Windows.UI.ViewManagement.UISettings
      Dim oColour As Windows.UI.Color = oSettings.GetColorValue(Windows.UI.ViewManagement.UIColorType.Accent)

      If oColour <> oAccentColour Then
        oAccentColour = oColour
        Dim oAccent As Color = Color.FromArgb(oColour.A, oColour.R, oColour.G, oColour.B)

        ' The bar background is the accent with its strongest channel limited to 100, while each
        ' button's bottom strip keeps the full accent.
        Dim oNew As Color = Darken(oAccent, 100)

        Me.BackColor = oNew
        frmThumbnail.pnlBorder.BackColor = oNew
        cmdExit.BackColor = oNew
        For Each oWindow In oWindowList.Values
          oWindow.pnlBottom.BackColor = oAccent
        Next
      End If

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Sub

  ''' <summary>
  ''' All channels are scaled down only when the largest of red, green and blue exceeds iMax, so
  ''' that it becomes iMax. For example, (200,50,50) with 100 becomes (100,25,25).
  ''' </summary>
  Private Function Darken(ByVal oColor As Color, ByVal iMax As Integer) As Color
    Try
      Dim iLargest As Integer = oColor.R

      If oColor.G > iLargest Then iLargest = oColor.G
      If oColor.B > iLargest Then iLargest = oColor.B

      If iLargest > iMax Then
        Dim dMult As Double
        dMult = iMax / iLargest
        ' Each product is converted back to an integer channel. For example, (0,120,215) with 100
        ' gives a factor of about 0.465, which yields (0,56,100).
        oColor = Color.FromArgb(oColor.A, (oColor.R * dMult), (oColor.G * dMult), (oColor.B * dMult))
      End If

      Return oColor

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Function

  Private Sub RegisterBar(ByVal iEdge As ABEdge)
    Try
      Dim oData As New APPBARDATA
      oData.cbSize = Marshal.SizeOf(oData)
      oData.hWnd = Me.Handle

      If bBarRegistered = False Then
        ' The same string always yields the same id, and the shell sends its notifications to the
        ' bar under that id.
        uCallBack = RegisterWindowMessage("AppBarMessage")
        oData.uCallbackMessage = uCallBack

        SHAppBarMessage(ABMsg.ABM_NEW, oData)
        bBarRegistered = True
        ' Positioning needs the bar to be registered first. The edge is stored for later
        ' repositioning.
        ABSetPos(iEdge)
        iDockedEdge = iEdge
      Else
        SHAppBarMessage(ABMsg.ABM_REMOVE, oData)
        bBarRegistered = False
      End If

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Sub

  Private Sub ABSetPos(ByVal iEdge As ABEdge)
    Try
      Dim oData As New APPBARDATA
      oData.cbSize = Marshal.SizeOf(oData)
      oData.hWnd = Me.Handle
      oData.uEdge = iEdge

      ' The proposed rectangle spans the whole edge and is as thick as the form's width for side
      ' bars or its height for top and bottom bars.
      If oData.uEdge = ABEdge.ABE_LEFT Or oData.uEdge = ABEdge.ABE_RIGHT Then
        oData.rc.top = 0
        oData.rc.bottom = SystemInformation.PrimaryMonitorSize.Height

        If oData.uEdge = ABEdge.ABE_LEFT Then
          oData.rc.left = 0
          oData.rc.right = Me.Size.Width
        Else
          oData.rc.right = SystemInformation.PrimaryMonitorSize.Width
          oData.rc.left = oData.rc.right - Me.Size.Width
        End If
      Else
        oData.rc.left = 0
        oData.rc.right = SystemInformation.PrimaryMonitorSize.Width
        If oData.uEdge = ABEdge.ABE_TOP Then
          oData.rc.top = 0
          oData.rc.bottom = Me.Size.Height
        Else
          oData.rc.bottom = SystemInformation.PrimaryMonitorSize.Height
          oData.rc.top = oData.rc.bottom - Me.Size.Height
        End If
      End If

      ' The shell may change the proposed rectangle so it does not overlap other bars.
      SHAppBarMessage(ABMsg.ABM_QUERYPOS, oData)

      ' The shell may shift the rectangle during QUERYPOS, so the side facing the screen centre is
      ' reset to the bar's own thickness.
      Select Case oData.uEdge
        Case ABEdge.ABE_LEFT
          oData.rc.right = oData.rc.left + Me.Size.Width
        Case ABEdge.ABE_RIGHT
          oData.rc.left = oData.rc.right - Me.Size.Width
        Case ABEdge.ABE_TOP
          oData.rc.bottom = oData.rc.top + Me.Size.Height
        Case ABEdge.ABE_BOTTOM
          oData.rc.top = oData.rc.bottom - Me.Size.Height
      End Select

      ' SETPOS reserves the rectangle, and MoveWindow then puts the form exactly on it.
      SHAppBarMessage(ABMsg.ABM_SETPOS, oData)
      MoveWindow(oData.hWnd, oData.rc.left, oData.rc.top, (oData.rc.right - oData.rc.left), oData.rc.bottom - oData.rc.top, True)

    Catch ex As Exception
      frmSettings.EL.LogMessage(New ErrorLog.ErrorDetail(ErrorLog.LogStates.Error, ex.Message, "", sModule & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, ex))
    End Try
  End Sub

  Protected Overrides Sub WndProc(ByRef m As Message)
    ' ABN_POSCHANGED arrives when other bars change the layout, so the bar recomputes its place on
    ' the remembered edge.
    If m.Msg = uCallBack Then
      Select Case m.WParam.ToInt32()
        Case ABNotify.ABN_POSCHANGED
          ABSetPos(iDockedEdge)
      End Select
    End If

    ' Every message, shell callbacks included, still reaches the base handler.
    MyBase.WndProc(m)
  End Sub

  Protected Overrides ReadOnly Property CreateParams() As CreateParams
    Get
      Const WS_CAPTION As Int32 = &HC00000
      Const WS_BORDER As Int32 = &H800000
      Dim cp As CreateParams = MyBase.CreateParams
      ' Clearing these bits leaves the form without a title bar or border.
      cp.Style = cp.Style And Not WS_CAPTION
      cp.Style = cp.Style And Not WS_BORDER
      ' The extended style replaces the base value instead of adding to it, and as a tool window
      ' the bar stays off Alt+Tab.
      cp.ExStyle = &H88 'WS_EX_TOOLWINDOW Or WS_EX_TOPMOST
      Return cp
    End Get
  End Property
End Class
