''' <summary>
''' The speed histogram of the trip analyser's summary box.
''' </summary>
Module modSpeedColumbs

    ''' <summary>
    ''' The speeds (filtered when Filtered Data is checked) of every record of the displayed routes,
    ''' counted into columns of equal width from 0 to the top speed.
    ''' </summary>
    Friend Class SpeedColumbs
        ''' <summary>A column: its middle speed (km/h) and its share of the records (%).</summary>
        Friend Structure speedInfo
            Friend speed As Single
            Friend total As Single
        End Structure

        Private an As frmAnalyse
        Private columns As Integer
        Private counts() As Integer
        Private samples As Integer
        Private colWidth As Single      ' km/h per column

        Friend Sub New(ByVal an As frmAnalyse, ByVal columns As Integer)
            Me.an = an
            Me.columns = columns
            ReDim counts(columns - 1)
        End Sub

        ''' <summary>The column under X pixel x of a picture width pixels wide.</summary>
        Friend Function getSpeed(ByVal x As Integer, ByVal width As Integer) As speedInfo
            Dim info As speedInfo
            Dim col As Integer = Math.Min(columns - 1, Math.Max(0, x * columns \ Math.Max(width, 1)))
            info.speed = (col + 0.5F) * colWidth
            If samples > 0 Then info.total = counts(col) * 100.0F / samples
            Return info
        End Function

        ''' <summary>Counts the speeds again and draws the columns into w x h below top, on back.</summary>
        Friend Sub drawColumns(ByVal g As Graphics, ByVal w As Integer, ByVal top As Integer, ByVal h As Integer, ByVal back As Color)
            Dim col As Integer
            Dim most As Integer = 1
            Dim cw As Single = CSng(w / columns)

            count()
            g.FillRectangle(New SolidBrush(back), 0, top, w, h - top)
            For col = 0 To columns - 1
                most = Math.Max(most, counts(col))
            Next
            For col = 0 To columns - 1
                Dim bh As Single = CSng(counts(col) / most * (h - top - 2))
                g.FillRectangle(Brushes.RoyalBlue, col * cw, h - 1 - bh, Math.Max(cw - 1, 1), bh)
            Next
            g.DrawLine(Pens.Black, 0, h - 1, w, h - 1)
        End Sub

        Private Sub count()
            Dim f As frmAnalyse
            Dim i As Integer
            Dim s As Single
            Dim speeds As New List(Of Single)
            Dim top As Single = 1

            For Each f In an.routeCollection
                If f.displayed Then
                    For i = 0 To f.localRecords - 1
                        s = routeSpeed(an, f, i)
                        speeds.Add(s)
                        top = Math.Max(top, s)
                    Next
                End If
            Next
            colWidth = top / columns
            ReDim counts(columns - 1)
            For Each s In speeds
                counts(Math.Max(0, Math.Min(columns - 1, CInt(Math.Floor(s / colWidth))))) += 1
            Next
            samples = speeds.Count
        End Sub
    End Class

    ''' <summary>Outside the class, whose own getSpeed would hide the analyser's.</summary>
    Private Function routeSpeed(ByVal an As frmAnalyse, ByVal f As frmAnalyse, ByVal i As Integer) As Single
        Return getSpeed(an.mnuViewFilter.Checked, f, i)
    End Function
End Module
