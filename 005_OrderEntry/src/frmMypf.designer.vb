Partial Class frmMypf
    Inherits GUI.cmpForm

    Friend WithEvents btnScrpitmodify As GUI.cmpButton
    Friend WithEvents btnScriptdelete As GUI.cmpButton
    Friend WithEvents mnuRightClick As System.Windows.Forms.ContextMenu
    Friend WithEvents mntExportAsCSV As System.Windows.Forms.MenuItem

End Class
