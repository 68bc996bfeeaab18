''' <summary>
''' The Browser panel of the standard window: a pattern browser, as the Pattern Browser panel.
''' </summary>
Public Class pnlBrowser
    Inherits pnlLibrarian
End Class
