''' <summary>
''' The Pro main window: frmStandardMain with the Pro toolbars and panels and its own saved
''' panel layout.
''' </summary>
Public Class frmMain
    Inherits frmStandardMain

    Protected Friend Overrides Sub SetupToolbars(ByVal blnForceReset As Boolean)
        SetupProToolbars(blnForceReset)
    End Sub

    Protected Friend Overrides Sub BuildPanels(ByVal blnForceReset As Boolean)
        BuildProPanels(blnForceReset)
    End Sub

    Protected Overrides ReadOnly Property PanelStateKey() As String
        Get
            Return "TheProPanelState"
        End Get
    End Property

End Class
