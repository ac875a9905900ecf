Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnImportExcelRows As System.Windows.Forms.Button
    Friend WithEvents btnRefreshSettings As System.Windows.Forms.Button
    Friend WithEvents splitOrderGrid As System.Windows.Forms.SplitContainer
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblDonate As System.Windows.Forms.Label
    Friend WithEvents btnDonate As System.Windows.Forms.Button
    Friend WithEvents mnuBugReport As System.Windows.Forms.MenuItem
End Class
