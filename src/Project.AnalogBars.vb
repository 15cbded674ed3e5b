Partial Public Class Project
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods handle these progress bars' events through Handles clauses.
    ''' </summary>
    Private WithEvents RB5Analog As System.Windows.Forms.ProgressBar
    Private WithEvents RB4Analog As System.Windows.Forms.ProgressBar

End Class
