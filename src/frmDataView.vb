' Partial form class that holds the data view's state (a column table pairing bit flags with field
' names and imperial and metric headings, plus selection and file-tracking fields) and raises a
' closing event, with the constructor building the designer controls and Dispose releasing the
' component container.
Option Strict On
Imports System.IO
Imports System.Math
Imports System.Environment

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDataView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if releasing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), and only when
            ' the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Variables"
    ''' <summary>
    ''' An unsigned 32-bit value holds every column flag in the table as well as kmFlag.
    ''' </summary>
    Private columnsInUse As UInteger
    Private rowIndex As Short = 0
    Private columnIndex As Short
    Private rows As Integer

    Private changed As Boolean = False
    Private openFn As String = ""
    Private GSFfileVersion As Short = 102

    Private Const statsOptions As String = "statsOptions"

    ''' <summary>
    ''' Bit 28 lies above the highest column flag, &amp;H4000000 (bit 26), so it can be tested
    ''' alongside column bits without overlapping any of them.
    ''' </summary>
    Private Const kmFlag As Integer = &H10000000 ' 0001 0000 0000 0000 0000 0000 0000 0000
    Private statsColl As New Collection
    Private metric As Boolean
    Private MRUlist As classMRUlist
    Private alreadyOpen As Boolean = False

    ''' <summary>
    ''' Each selectable column has its own power-of-two flag, so a set of columns fits in one mask:
    ''' ascent plus tDist is &amp;H20 Or &amp;H80 = &amp;HA0. Columns with empty headings have no
    ''' unit text, and the last three entries have flag 0, so no mask can select them.
    ''' </summary>
    Private columns() As collsClass = _
    {New collsClass(&H1, "user", "", ""), _
        New collsClass(&H2, "file", "", ""), _
        New collsClass(&H4, "resort", "", ""), _
        New collsClass(&H8, "Dates", "", ""), _
        New collsClass(&H10, "weather", "", ""), _
        New collsClass(&H20, "ascent", "Vertical Ascent (ft)", "Vertical Ascent (m)"), _
        New collsClass(&H40, "descent", "Vertical Descent (ft)", "Vertical Descent (m)"), _
        New collsClass(&H80, "tDist", "Total Distance (Miles)", "Total Distance (Km)"), _
        New collsClass(&H100, "uDist", "Up Distance (Miles)", "Up Distance (Km)"), _
        New collsClass(&H200, "dDist", "Down Distance (Miles)", "Down Distance (Km)"), _
        New collsClass(&H400, "fDist", "Flat Distance (Miles)", "Flat Distance (Km)"), _
        New collsClass(&H800, "aSpeed", "Average Speed (mph)", "Average Speed (km/h)"), _
        New collsClass(&H1000, "sSpeed", "Average Down Speed (mph)", "Average Down Speed (km/h)"), _
        New collsClass(&H2000, "mSpeed", "Maximum Speed (mph)", "Maximum Speed (km/h)"), _
        New collsClass(&H4000, "duration", "", ""), _
        New collsClass(&H8000, "lifts", "", ""), _
        New collsClass(&H10000, "maxLatGforce", "", ""), _
        New collsClass(&H20000, "maxDeccellGforce", "", ""), _
        New collsClass(&H40000, "maxAccellGforce", "", ""), _
        New collsClass(&H80000, "serial", "", ""), _
        New collsClass(&H100000, "downTime", "", ""), _
        New collsClass(&H200000, "upTime", "", ""), _
        New collsClass(&H400000, "flatTime", "", ""), _
        New collsClass(&H800000, "user1", "", ""), _
        New collsClass(&H1000000, "user2", "", ""), _
        New collsClass(&H2000000, "user3", "", ""), _
        New collsClass(&H4000000, "user4", "", ""), _
        New collsClass(0, "FilePath", "", ""), _
        New collsClass(0, "lastModDate", "", ""), _
        New collsClass(0, "index", "", "")}
#End Region

#Region "events"
    Public Event meClosing As meClosingEventHandler
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
