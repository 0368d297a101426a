''' <summary>
''' Help for frmShortcut's choices, shown by its Help button. OK closes it.
''' </summary>
Public Class frmShortcutHelpBox

End Class
