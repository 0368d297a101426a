Partial Class frmAnalyse
    Inherits System.Windows.Forms.Form

    Private WithEvents cmsListPOI As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cmsListMyPlaces As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents pSetupAnalyse As System.Windows.Forms.PageSetupDialog
    Private WithEvents mnuSettingsDelSeg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRouteSetupYAxis As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents timUpdateHold As System.Windows.Forms.Timer
    Friend WithEvents cmdGoogle As System.Windows.Forms.Button
    Private WithEvents mnuFileExportCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbarRoute As System.Windows.Forms.ProgressBar
    Private WithEvents timFTP As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnuFileImportPOIs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRouteGrids As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents lblDistance As System.Windows.Forms.Label

    Private WithEvents mnuTrace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Segment1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents chkSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents chkLatG As System.Windows.Forms.CheckBox
    Friend WithEvents chkLonG As System.Windows.Forms.CheckBox
    Private WithEvents cmsTrace As System.Windows.Forms.ContextMenuStrip
    Private WithEvents seg1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents seg2 As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mnuAnalyse As System.Windows.Forms.MenuStrip
    Private WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsRouteSel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cmsRouteSelTime As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cmsRouteSelDistance As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cmsRouteSelRecord As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewRouteSel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewRouteSelTime As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewRouteSelDistance As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewRouteSelRecord As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents cmsSummary As System.Windows.Forms.ContextMenuStrip
    Private WithEvents cmsRoute As System.Windows.Forms.ContextMenuStrip
    Private WithEvents cmsSummaryCopy As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuSettingsInactiveData As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewTraceData As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnuViewTrack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudGsamples As System.Windows.Forms.NumericUpDown
    Private WithEvents panWholePage As System.Windows.Forms.Panel
    Private WithEvents scMain As System.Windows.Forms.SplitContainer
    Friend WithEvents scTop As System.Windows.Forms.SplitContainer
    Friend WithEvents picMap As System.Windows.Forms.PictureBox
    Friend WithEvents scBottom As System.Windows.Forms.SplitContainer
    Friend WithEvents picSpeed As System.Windows.Forms.PictureBox
End Class
