' Stand-in for DevComponents DotNetBar's Slider and ProgressBarX, on TrackBar and ProgressBar.
Namespace DevComponents.DotNetBar.Controls
    Public Class Slider
        Inherits TrackBar
    End Class

    Public Class ProgressBarX
        Inherits ProgressBar
        Public ReadOnly Property BackgroundStyle As New ElementStyle
    End Class
End Namespace
