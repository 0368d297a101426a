Partial Public Class frmAnalyse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods of this class handle this control's events through Handles clauses,
    ''' and assigning a different PictureBox to the field moves those handlers to the new object.
    ''' </summary>
    Private WithEvents picMap2 As System.Windows.Forms.PictureBox
    Private WithEvents picSpeed2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Private fields are visible only inside frmAnalyse, including its other partial files, so
    ''' renaming them affects only this class.
    ''' </summary>
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Declaring a field creates no control: each of these stays Nothing until something assigns
    ''' it, and using it before then throws a NullReferenceException.
    ''' </summary>
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents TabPage4 As System.Windows.Forms.TabPage
    Private WithEvents pbDetailsR As System.Windows.Forms.PictureBox
    Private WithEvents pbDetailsS As System.Windows.Forms.PictureBox
    Private WithEvents pbDetailsA As System.Windows.Forms.PictureBox
    Private WithEvents cmdGoogleTour As System.Windows.Forms.Button
    ''' <summary>
    ''' A TabPage only appears in tcDetails once it is in that control's TabPages collection;
    ''' holding it in a field does not show it.
    ''' </summary>
    Private WithEvents tcDetails As System.Windows.Forms.TabControl
    Private WithEvents speedBars As System.Windows.Forms.TabPage
    Private WithEvents Summary As System.Windows.Forms.TabPage
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Labels that share a stem but have different suffixes are separate controls, so the Text of
    ''' each must be set on its own.
    ''' </summary>
    Private WithEvents lblDnSpdM As System.Windows.Forms.Label
    Private WithEvents lblDnSpdK As System.Windows.Forms.Label
    Private WithEvents lblDnSpd As System.Windows.Forms.Label
    Private WithEvents lblDnSpdAv As System.Windows.Forms.Label
    Private WithEvents lblUpSpdAv As System.Windows.Forms.Label
    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents lblUpSpdM As System.Windows.Forms.Label
    Private WithEvents lblUpSpdK As System.Windows.Forms.Label
    Private WithEvents lblUpSpd As System.Windows.Forms.Label
    Private WithEvents lblDnDistM As System.Windows.Forms.Label
    Private WithEvents lblDnDistK As System.Windows.Forms.Label
    Private WithEvents lblDnDist As System.Windows.Forms.Label
    Private WithEvents lblUpDistM As System.Windows.Forms.Label
    Private WithEvents lblUpDistK As System.Windows.Forms.Label
    Private WithEvents lblUpDist As System.Windows.Forms.Label
    Private WithEvents lblUpVertF As System.Windows.Forms.Label
    ''' <summary>
    ''' This last Label is Private, WithEvents and starts as Nothing, so the same rules hold for it
    ''' as for every field above.
    ''' </summary>
    Private WithEvents lblUpVertM As System.Windows.Forms.Label
End Class
