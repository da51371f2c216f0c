<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test a job of the bar, through the program's own forms (My.Forms) and its private handlers.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' My.Forms hands out one default instance per form; Dispose sets each back to Nothing, which
    ''' disposes it, so the next test that reads it gets a new form rather than one left changed by
    ''' an earlier test.
    ''' </summary>
    Private oForms As Global.Taskbar_Labels.My.MyProject.MyForms = Global.Taskbar_Labels.My.MyProject.Forms

    ''' <summary>
    ''' Looks the method up by name alone, so an overloaded name would throw rather than pick one.
    ''' An exception raised inside the handler comes out wrapped in a TargetInvocationException and
    ''' fails the test.
    ''' </summary>
    Private Function Invoke(ByVal oTarget As Object, ByVal sMethod As String, ParamArray oArgs() As Object) As Object
        Return oTarget.GetType.GetMethod(sMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oTarget, oArgs)
    End Function

    ''' <summary>
    ''' The value comes back as Object, so a call on it, such as Add below, is resolved only at run
    ''' time.
    ''' </summary>
    Private Function GetField(ByVal oTarget As Object, ByVal sField As String) As Object
        Return oTarget.GetType.GetField(sField, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oTarget)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clearing the variable makes the stub UISettings fall back to its default accent for the
        ' next test.
        Environment.SetEnvironmentVariable("ACCENT_COLOR", Nothing)
        oForms.frmTaskbar = Nothing
        oForms.frmThumbnail = Nothing
        oForms.frmSettings = Nothing
    End Sub

    <Fact>
    Public Sub StartShowsBarWithPreviewAbove()
        oForms.frmTaskbar.Show()

        Assert.Equal(26, oForms.frmTaskbar.Height)
        ' The preview must sit directly on the bar, with its bottom edge at the bar's top.
        Assert.Equal(oForms.frmTaskbar.Top - oForms.frmThumbnail.Height, oForms.frmThumbnail.Top)
    End Sub

    <Fact>
    Public Sub WindowShowsItsProcess()
        Dim oProcess As Process = Process.GetCurrentProcess
        Dim oWindow As New ucWindow(oProcess)

        Assert.Equal(oProcess.MainWindowTitle, oWindow.lblText.Text)
        Assert.Same(oProcess, oWindow.Process)
        Assert.Equal(oProcess.MainWindowHandle.ToInt32, oWindow.HWnd)

        ' Under Mono every process shares this one's title: the tick lists it once.
        Invoke(oForms.frmTaskbar, "timRefresh_Tick", Nothing, EventArgs.Empty)

        ' Cast throws if pnlWindows holds any control other than a ucWindow.
        Dim oTitles = oForms.frmTaskbar.pnlWindows.Controls.Cast(Of ucWindow).Select(Function(oButton) oButton.Title).ToList
        Assert.Contains(oWindow.Title, oTitles)
        ' The counts match only if no title is listed twice.
        Assert.Equal(oTitles.Distinct.Count, oTitles.Count)
    End Sub

    <Fact>
    Public Sub ClickOnUnknownTitleLogsClickError()
        Dim oWindow As New ucWindow(Process.GetCurrentProcess)

        Invoke(oWindow, "OnClick", EventArgs.Empty)

        ' Single also requires the log to hold exactly one ListView. Index 3 is the source column,
        ' following the order in which the log fills each row: time, state, message, source,
        ' count.
        Dim oList As ListView = oForms.frmSettings.EL.Controls.OfType(Of ListView).Single
        Assert.Contains(oList.Items.Cast(Of ListViewItem), Function(oItem) oItem.SubItems(3).Text = "ucWindow.ucWindow_Click")
    End Sub

    <Fact>
    Public Sub HoverShowsPreviewAndLeaveHidesIt()
        oForms.frmTaskbar.Show()
        ' A fixed bar position keeps the preview's expected Top positive and known.
        oForms.frmTaskbar.Top = 300
        Dim oThumbnail As frmThumbnail = oForms.frmThumbnail
        ' The button's Left of 40 is what the preview's Left must copy.
        Dim oWindow As New ucWindow(Process.GetCurrentProcess) With {.Left = 40}

        Invoke(oForms.frmTaskbar, "HandleMouseHover", oWindow)

        Assert.True(oThumbnail.Visible)
        Assert.Equal(oWindow.Title, oThumbnail.lblText.Text)
        Assert.Equal(40, oThumbnail.Left)
        Assert.Equal(oForms.frmTaskbar.Top - oThumbnail.Height, oThumbnail.Top)
        Dim oDWM As Extensions.API.Dwm.Thumbnail = GetField(oForms.frmTaskbar, "oDWM")
        Dim oLocation As Point = oThumbnail.pnlInner.Location
        ' Padding.All is -1 unless all four sides are equal, so this expectation holds only for
        ' uniform border padding.
        oLocation.Offset(oThumbnail.pnlBorder.Padding.All, oThumbnail.pnlBorder.Padding.All)
        Assert.Equal(New Rectangle(oLocation, oThumbnail.picThumbnail.Size), oDWM.DestinationRectangle)
        Assert.True(oDWM.Visible)

        Invoke(oForms.frmTaskbar, "HandleMouseLeave", oWindow)

        Assert.False(oThumbnail.Visible)
    End Sub

    <Fact>
    Public Sub AccentDarkensBarAndColoursButtonStrips()
        ' Parsed as R 200, G 50, B 50.
        Environment.SetEnvironmentVariable("ACCENT_COLOR", "#C83232")
        Dim oWindow As New ucWindow(Process.GetCurrentProcess)
        ' The window is keyed by its title in the bar's list, so CheckColours reaches its bottom
        ' strip.
        GetField(oForms.frmTaskbar, "oWindowList").Add(oWindow.Title, oWindow)

        Invoke(oForms.frmTaskbar, "CheckColours")

        ' Darken with a cap of 100 scales 200 down to 100, a factor of one half, so the bar gets
        ' 100, 25, 25.
        Dim iDark As Integer = Color.FromArgb(100, 25, 25).ToArgb
        Assert.Equal(iDark, oForms.frmTaskbar.BackColor.ToArgb)
        Assert.Equal(iDark, oForms.frmTaskbar.cmdExit.BackColor.ToArgb)
        Assert.Equal(iDark, oForms.frmThumbnail.pnlBorder.BackColor.ToArgb)
        Assert.Equal(Color.FromArgb(200, 50, 50).ToArgb, oWindow.pnlBottom.BackColor.ToArgb)
    End Sub

    <Fact>
    Public Sub SameAccentChangesNothing()
        Invoke(oForms.frmTaskbar, "CheckColours")
        oForms.frmTaskbar.BackColor = Color.Blue

        ' Because the accent is unchanged, the test expects this second call to leave the bar's
        ' colour alone.
        Invoke(oForms.frmTaskbar, "CheckColours")

        Assert.Equal(Color.Blue, oForms.frmTaskbar.BackColor)
    End Sub

    <Fact>
    Public Sub DarkenCapsLargestChannel()
        ' Largest channel 100 is already within the cap, so the colour is unchanged; 200 is over
        ' it, so every channel is halved: 150, 200, 50 gives 75, 100, 25.
        Assert.Equal(Color.FromArgb(100, 50, 50), Invoke(oForms.frmTaskbar, "Darken", Color.FromArgb(100, 50, 50), 100))
        Assert.Equal(Color.FromArgb(75, 100, 25), Invoke(oForms.frmTaskbar, "Darken", Color.FromArgb(150, 200, 50), 100))
        Assert.Equal(Color.FromArgb(75, 25, 100), Invoke(oForms.frmTaskbar, "Darken", Color.FromArgb(150, 50, 200), 100))
    End Sub

    <Fact>
    Public Sub JobErrorReachesErrorLog()
        ' Wrapping Nothing in an array passes one null argument; a bare Nothing would be taken as
        ' the argument array itself. The handler must catch its own failure and log it, or Invoke
        ' would throw here.
        Invoke(oForms.frmTaskbar, "HandleMouseHover", New Object() {Nothing})

        Dim oList As ListView = oForms.frmSettings.EL.Controls.OfType(Of ListView).Single
        Assert.Contains(oList.Items.Cast(Of ListViewItem), Function(oItem) oItem.SubItems(3).Text = "frmTaskbar.HandleMouseHover")
    End Sub
End Class
