' Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm (Visual Basic Power Packs),
' which can't be had here. Used by frmAnalyse and frmDataView (quick statistics).
' Only the members the program calls: New(container), Form, PrinterSettings, PrintAction,
' PrintFileName, DocumentName and Print(). Print takes a picture of the form's client area and
' sends it through a PrintDocument to the printer, a print preview or a file.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        Private m_PrinterSettings As PrinterSettings
        Private image As Bitmap

        Public Property Form As Form
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrintFileName As String
        Public Property DocumentName As String = "document"

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' The designer may set Nothing; the settings of the default printer are made on first
        ''' use.
        ''' </summary>
        Public Property PrinterSettings As PrinterSettings
            Get
                If m_PrinterSettings Is Nothing Then m_PrinterSettings = New PrinterSettings
                Return m_PrinterSettings
            End Get
            Set(ByVal value As PrinterSettings)
                m_PrinterSettings = value
            End Set
        End Property

        ''' <summary>
        ''' Takes the picture of the client area first, so a preview window can't cover it.
        ''' Mono's DrawToBitmap leaves out the child controls, so the picture is copied from the
        ''' screen; Mono can't copy what lies off the screen, so only the part on it is taken.
        ''' </summary>
        Public Sub Print()
            image = New Bitmap(Form.ClientSize.Width, Form.ClientSize.Height)
            Dim origin As Point = Form.PointToScreen(Point.Empty)
            Dim area As Rectangle = Rectangle.Intersect(New Rectangle(origin, Form.ClientSize), Screen.FromControl(Form).Bounds)
            Using g As Graphics = Graphics.FromImage(image)
                g.CopyFromScreen(area.Location, New Point(area.X - origin.X, area.Y - origin.Y), area.Size)
            End Using

            Using doc As New PrintDocument
                doc.DocumentName = DocumentName
                doc.PrinterSettings = PrinterSettings
                doc.DefaultPageSettings = PrinterSettings.DefaultPageSettings
                AddHandler doc.PrintPage, AddressOf printPage
                Select Case PrintAction
                    Case PrintAction.PrintToPreview
                        Using dlg As New PrintPreviewDialog
                            dlg.Document = doc
                            dlg.ShowDialog(Form)
                        End Using
                    Case PrintAction.PrintToFile
                        doc.PrinterSettings.PrintToFile = True
                        doc.PrinterSettings.PrintFileName = PrintFileName
                        doc.Print()
                    Case Else
                        doc.Print()
                End Select
            End Using
            image.Dispose()
            image = Nothing
        End Sub

        ''' <summary>
        ''' The picture goes at the top left of the margins, shrunk to fit them when it's larger.
        ''' </summary>
        Private Sub printPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim scale As Double = Math.Min(1.0, Math.Min(e.MarginBounds.Width / image.Width, e.MarginBounds.Height / image.Height))
            e.Graphics.DrawImage(image, e.MarginBounds.Left, e.MarginBounds.Top, CInt(image.Width * scale), CInt(image.Height * scale))
            e.HasMorePages = False
        End Sub

    End Class

End Namespace
