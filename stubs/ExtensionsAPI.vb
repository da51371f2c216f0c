' Stand-in for the Extensions.API library, which this repository does not hold: the members that the
' program calls. CAPI.FindWindow looks through the processes' main windows. Dwm.Thumbnail stands in
' for the Desktop Window Manager's live thumbnail: it keeps what it is given and draws nothing.
Namespace Extensions.API

    Public Class CAPI
        ''' <summary>
        ''' Gives the handle of the main window whose title is sWindowName, or 0 where there is none.
        ''' </summary>
        Public Shared Function FindWindow(ByVal sClassName As String, ByVal sWindowName As String) As Integer
            For Each oProcess In Process.GetProcesses
                If oProcess.MainWindowTitle = sWindowName Then Return oProcess.MainWindowHandle.ToInt32
            Next

            Return 0
        End Function
    End Class

    Public Class Dwm

        Public Class Thumbnail
            Public ReadOnly Destination As Form
            Public ReadOnly Source As Integer
            Public DestinationRectangle As Rectangle
            Public Visible As Boolean

            Public Sub New(ByVal oDestination As Form, ByVal hWnd As Integer)
                Destination = oDestination
                Source = hWnd
            End Sub

            Public Sub SetDestinationRectangle(ByVal oRectangle As Rectangle)
                DestinationRectangle = oRectangle
            End Sub

            Public Sub SetVisible(ByVal bVisible As Boolean)
                Visible = bVisible
            End Sub
        End Class

    End Class

End Namespace
