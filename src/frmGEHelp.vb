''' <summary>
''' Reads the GEhelpShowMe registry value when built, shows it in the checkbox on load, and saves
''' the checkbox back as 1 or 0 when Close is clicked.
''' </summary>
Public Class frmGEHelp


    Friend showMe As Boolean

    Public Sub New()
        InitializeComponent()
        ' Any nonzero stored value counts as checked.
        showMe = publics.getRegKey("GEhelpShowMe", 1UI) <> 0
    End Sub

    Private Sub frmGEHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbShowMe.Checked = showMe
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Dim i As Integer = 0
        If cbShowMe.Checked Then i = 1
        publics.setRegKey("GEhelpShowMe", CUInt(i))
        Me.Close()
    End Sub

End Class
