' Builds per-track statistics records from an analysis form or from a binary stream, writes one
' record per row into the dgvStats grid, and adds an average row and a total row beneath the data.
' statsClass holds one track's values. Its serialaise and deserialize share one fixed field order.
' Its writeRow converts units and formats times as it fills a row, then advances a row counter
' passed by reference. enableTotals relies on the form's rows count of data rows: it grows the
' grid to rows + 2 rows and then calls setTotals for each column, which writes averages at index
' rows and totals at index rows + 1. Units are converted only for display, so stored and
' serialized values keep the units the analysis supplied.
Partial Public Class frmDataView
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Class"
    ''' <summary>
    ''' Holds an integer tag and three strings, each copied unchanged from the constructor
    ''' arguments.
    ''' </summary>
    Public Class collsClass
        Friend tag As Integer
        Friend name As String                       ' field name
        Friend impCH As String
        Friend metCH As String
        Sub New(ByVal t As Integer, ByVal n As String, ByVal iCH As String, ByVal mCH As String)
            tag = t
            name = n
            impCH = iCH
            metCH = mCH
        End Sub
    End Class
    ''' <summary>
    ''' One track's summary: text details, distances, speeds, times, g-force peaks and four user
    ''' title and description pairs. The first constructor makes an empty record keyed by index. The
    ''' second copies an analysis. deserialize overwrites the fields from a stream.
    ''' </summary>
    <System.Reflection.Obfuscation(Feature:="renaming", Exclude:=True, applyToMembers:=True)>
    Public Class statsClass
        Friend name As String           ' IDname from track data
        Friend fileName As String
        Friend location As String
        ''' <summary>
        ''' The trip date; the empty constructor sets it to the current time. It is stored as a
        ''' 16-digit hex string of Date.ToBinary.
        ''' </summary>
        Friend _when As Date
        Friend weather As String
        ''' <summary>
        ''' Vertical figures are multiplied by a metres-to-feet factor in writeRow unless metric
        ''' display is chosen.
        ''' </summary>
        Friend vAscent As Single
        Friend vDescent As Single
        ''' <summary>
        ''' writeRow scales the four distances and the average speeds by the nautical-mile factor,
        ''' so they are treated as nautical miles and nautical miles per hour.
        ''' </summary>
        Friend totalDistance As Single
        Friend upDistance As Single
        Friend downDistance As Single
        Friend flatDistance As Single
        Friend avSpeed As Single
        Friend avDownSpeed As Single
        Friend avUpSpeed As Single
        ''' <summary>
        ''' topSpeed alone uses the km-to-miles factor in writeRow, so it is treated as km per hour.
        ''' </summary>
        Friend topSpeed As Single
        ''' <summary>
        ''' The TimeSpans are serialized as Double milliseconds.
        ''' </summary>
        Friend duration As TimeSpan
        Friend downTime As TimeSpan
        Friend upTime As TimeSpan
        Friend flatTime As TimeSpan
        Friend laps As Integer
        Friend maxLatGforce As Single
        Friend maxAccellGforce As Single
        Friend maxDecellGforce As Single
        Friend serial As Integer        ' IDserial from track data
        Friend filePath As String
        ''' <summary>
        ''' The source file's last write time in UTC, or the default Date when the path is not
        ''' rooted.
        ''' </summary>
        Friend lastMD As Date
        Friend index As String
        ''' <summary>
        ''' Holds CInt of a Boolean, so True is stored as -1 and False as 0.
        ''' </summary>
        Friend interpolation As Integer
        Friend userEnables As Integer
        Friend userDesc_1 As String
        Friend userDesc_2 As String
        Friend userDesc_3 As String
        Friend userDesc_4 As String
        Friend userTitle_1 As String
        Friend userTitle_2 As String
        Friend userTitle_3 As String
        Friend userTitle_4 As String
        ''' <summary>
        ''' Creates a record whose only meaningful values are the grid key and the interpolation
        ''' flag. lastMD = Nothing gives Date.MinValue, whose ToBinary is 0, so serialaise writes it
        ''' as sixteen zero digits.
        ''' </summary>
        Sub New(ByVal key As String, ByVal interp As Boolean)
            name = ""
            fileName = ""
            location = ""
            _when = Now
            weather = ""
            vAscent = 0
            vDescent = 0
            totalDistance = 0
            upDistance = 0
            downDistance = 0
            flatDistance = 0
            avSpeed = 0
            avDownSpeed = 0
            avUpSpeed = 0
            topSpeed = 0
            duration = TimeSpan.Zero
            downTime = TimeSpan.Zero
            upTime = TimeSpan.Zero
            flatTime = TimeSpan.Zero
            laps = 0
            maxLatGforce = 0
            maxAccellGforce = 0
            maxDecellGforce = 0
            serial = 0
            filePath = ""
            lastMD = Nothing
            index = key
            interpolation = CInt(interp)
            userDesc_1 = ""
            userDesc_2 = ""
            userDesc_3 = ""
            userDesc_4 = ""
            userTitle_1 = "User 1"
            userTitle_2 = "User 2"
            userTitle_3 = "User 3"
            userTitle_4 = "User 4"
        End Sub
        ''' <summary>
        ''' Copies one analysis into the record. Name and serial fall back to sf values when the
        ''' analysis has none. The average speeds are derived here rather than copied. fn is passed
        ''' ByRef but only read.
        ''' </summary>
        Sub New(ByRef anal As frmAnalyse _
                , ByRef fn As String _
                , ByVal idx As String _
                , ByVal interp As Boolean)
            If anal.IDname <> "" Then name = anal.IDname Else name = sf.IDname
            ' Only the part after the last backslash (or slash) is kept, so "C:\trips\a.gpx" becomes
            ' "a.gpx"; a name with neither is kept whole because LastIndexOfAny returns -1.
            fileName = fn.Substring(fn.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
            location = anal.resort
            _when = anal.tripDate
            weather = anal.Weather
            vAscent = anal.vAscending
            vDescent = anal.vDecending
            totalDistance = anal.totalDistance
            upDistance = anal.upDistance
            downDistance = anal.downDistance
            flatDistance = anal.flatDistance
            ' Average speed is distance over hours; for example, 12 over 2 h 30 m (2.5 hours)
            ' gives 4.8. A zero duration leaves 0 instead of dividing by zero, which for these
            ' floating types would give Infinity or NaN.
            If anal.duration.TotalHours <> 0 Then
                avSpeed = anal.totalDistance / anal.duration.TotalHours
            Else : avSpeed = 0
            End If
            ' The down and up averages use the same guard, each dividing its own distance by its
            ' own time.
            If anal.downTime.TotalHours <> 0 Then
                avDownSpeed = anal.downDistance / anal.downTime.TotalHours
            Else : avDownSpeed = 0
            End If
            If anal.upTime.TotalHours <> 0 Then
                avUpSpeed = anal.upDistance / anal.upTime.TotalHours
            Else : avUpSpeed = 0
            End If
            topSpeed = anal.topSpeed
            duration = anal.duration
            downTime = anal.downTime
            upTime = anal.upTime
            flatTime = anal.flatTime
            laps = anal.laps
            ' The g-force values are converted with CSng to fit the Single fields.
            maxLatGforce = CSng(anal.maxLatGforce)
            maxAccellGforce = CSng(anal.maxAccellGforce)
            maxDecellGforce = CSng(anal.maxDecellGforce)
            ' Only a full path, such as "C:\..." (or "/..." under Mono), keeps its path and reads
            ' the file's last write time in UTC.
            If fn.Length >= 3 Then
                If IO.Path.IsPathRooted(fn) Then
                    filePath = fn
                    ' A relative name, handled in the else branch, leaves lastMD at its default
                    ' Date.
                    lastMD = My.Computer.FileSystem.GetFileInfo(fn).LastWriteTimeUtc
                Else
                    filePath = ""
                End If
            Else
                filePath = ""
                lastMD = Nothing
            End If
            ' For an Integer, Nothing means 0, so a serial of 0 counts as missing and sf.IDserial
            ' is used instead.
            If anal.IDserial <> Nothing Then
                serial = anal.IDserial
            Else : serial = sf.IDserial
            End If
            index = idx
            interpolation = CInt(interp)
            ' Empty titles become the default labels User 1 to User 4; descriptions are copied as
            ' they are, empty or not.
            If anal.userDataTitle(0) <> "" Then userTitle_1 = anal.userDataTitle(0) Else userTitle_1 = "User 1"
            If anal.userDataTitle(1) <> "" Then userTitle_2 = anal.userDataTitle(1) Else userTitle_2 = "User 2"
            If anal.userDataTitle(2) <> "" Then userTitle_3 = anal.userDataTitle(2) Else userTitle_3 = "User 3"
            If anal.userDataTitle(3) <> "" Then userTitle_4 = anal.userDataTitle(3) Else userTitle_4 = "User 4"
            userDesc_1 = anal.userDataDesc(0)
            userDesc_2 = anal.userDataDesc(1)
            userDesc_3 = anal.userDataDesc(2)
            userDesc_4 = anal.userDataDesc(3)
        End Sub
        ''' <summary>
        ''' Writes the fields in one fixed order that deserialize must mirror exactly. Strings go
        ''' out with BinaryWriter's length prefix, Singles and Integers as 4 bytes each, and
        ''' TimeSpans as 8-byte Double milliseconds. It always writes the newest layout, including
        ''' interpolation and the four titles.
        ''' </summary>
        Public Sub serialaise(ByVal bw As System.IO.BinaryWriter)
            bw.Write(name)
            bw.Write(fileName)
            bw.Write(location)
            ' The date becomes a 16-character uppercase hex string of its ToBinary value. Because
            ' it is written as a string, a one-byte length prefix of 16 precedes the digits,
            ' making 17 bytes in all.
            bw.Write(Format(_when.ToBinary, "X16"))
            bw.Write(weather)
            bw.Write(vAscent)
            bw.Write(vDescent)
            bw.Write(totalDistance)
            bw.Write(upDistance)
            bw.Write(downDistance)
            bw.Write(flatDistance)
            bw.Write(avSpeed)
            bw.Write(avDownSpeed)
            bw.Write(avUpSpeed)
            bw.Write(topSpeed)
            bw.Write(duration.TotalMilliseconds)
            bw.Write(downTime.TotalMilliseconds)
            bw.Write(upTime.TotalMilliseconds)
            bw.Write(flatTime.TotalMilliseconds)
            bw.Write(laps)
            bw.Write(maxLatGforce)
            bw.Write(maxAccellGforce)
            bw.Write(maxDecellGforce)
            bw.Write(filePath)
            ' lastMD uses the same 17-byte hex form as _when.
            bw.Write(Format(lastMD.ToBinary, "X16"))
            bw.Write(serial)
            bw.Write(interpolation)
            bw.Write(userTitle_1)
            bw.Write(userTitle_2)
            bw.Write(userTitle_3)
            bw.Write(userTitle_4)
            bw.Write(userDesc_1)
            bw.Write(userDesc_2)
            bw.Write(userDesc_3)
            bw.Write(userDesc_4)
        End Sub
        ''' <summary>
        ''' Refills this record from a stream written by serialaise, reading each field in the same
        ''' order. vers gates the later additions: interpolation is read only when vers is above
        ''' 100, and the titles only from 102 on. key replaces the index, because the index is never
        ''' written to the stream.
        ''' </summary>
        Public Sub deserialize(ByVal br As System.IO.BinaryReader _
                               , ByVal vers As Integer _
                               , ByVal key As String)
            Dim dt(17) As Char                  ' data-time buffer
            name = br.ReadString()
            fileName = br.ReadString()
            location = br.ReadString()
            ' This single char is the string length prefix written before the hex date. Reading
            ' and discarding it leaves the next 16 chars as just the digits.
            dt = br.ReadChars(1)                  ' data type
            dt = br.ReadChars(16)                  ' read date-time field
            ' Convert.ToInt64 with base 16 reads the two's-complement form, so negative ToBinary
            ' values, such as local-kind dates produce, come back intact; sixteen F digits parse
            ' to -1.
            _when = Date.FromBinary(Convert.ToInt64(dt, 16))
            weather = br.ReadString()
            vAscent = br.ReadSingle()
            vDescent = br.ReadSingle()
            totalDistance = br.ReadSingle()
            upDistance = br.ReadSingle()
            downDistance = br.ReadSingle()
            flatDistance = br.ReadSingle()
            avSpeed = br.ReadSingle()
            avDownSpeed = br.ReadSingle()
            avUpSpeed = br.ReadSingle()
            topSpeed = br.ReadSingle()
            duration = TimeSpan.FromMilliseconds(br.ReadDouble())
            downTime = TimeSpan.FromMilliseconds(br.ReadDouble())
            upTime = TimeSpan.FromMilliseconds(br.ReadDouble())
            flatTime = TimeSpan.FromMilliseconds(br.ReadDouble())
            laps = br.ReadInt32()
            maxLatGforce = br.ReadSingle()
            maxAccellGforce = br.ReadSingle()
            maxDecellGforce = br.ReadSingle()
            filePath = br.ReadString()
            dt = br.ReadChars(1)                  ' data type
            dt = br.ReadChars(16)
            lastMD = Date.FromBinary(Convert.ToInt64(dt, 16))
            serial = br.ReadInt32()
            ' At vers 100 or below the field is absent from the stream, so interpolation keeps its
            ' prior value.
            If vers > 100 Then interpolation = br.ReadInt32()
            index = key
            If vers >= 102 Then
                userTitle_1 = br.ReadString()
                ' Empty titles read back become the default labels, as in the constructors.
                If userTitle_1 = "" Then userTitle_1 = "User 1"
                userTitle_2 = br.ReadString()
                If userTitle_2 = "" Then userTitle_2 = "User 2"
                userTitle_3 = br.ReadString()
                If userTitle_3 = "" Then userTitle_3 = "User 3"
                userTitle_4 = br.ReadString()
                If userTitle_4 = "" Then userTitle_4 = "User 4"
            End If
            ' Descriptions are read for every version, so any stream must carry the four
            ' description strings directly after the last gated field.
            userDesc_1 = br.ReadString()
            userDesc_2 = br.ReadString()
            userDesc_3 = br.ReadString()
            userDesc_4 = br.ReadString()
        End Sub
        ''' <summary>
        ''' Fills the grid row at index rows and then advances the caller's counter, which is passed
        ''' ByRef. RowCount is set to rows + 1, so the grid is cut or grown to end at this row.
        ''' Calls should therefore use consecutive counts.
        ''' </summary>
        Public Sub writeRow(ByRef rows As Short _
                            , ByRef dgv As DataGridView _
                            , ByVal km As Boolean _
                            , ByVal accumDistance As Boolean)
            ' Distances and average speeds are multiplied by dFac and top speed by sFac; for
            ' example 10 Nm shows as 11.51 miles, or as 18.52 km in metric.
            Dim dFac As Single = 1.1507795          ' Nm to miles
            Dim sFac As Single = 0.6213712          ' km to miles
            Dim hFac As Single = 3.28084            ' metres to feet
            Dim dur As TimeSpan
            Dim durS As String
            Dim r As DataGridViewRow
            Try
                ' Metric display sets the height and top-speed factors to 1, leaving metres and km
                ' per hour unchanged.
                If km Then          ' if displaying metric
                    dFac = 1.852       ' Nm (Nautical Miles) to km
                    sFac = 1
                    hFac = 1
                End If
                ' With accumDistance, the shown duration is the sum of down, up and flat time
                ' instead of the stored overall duration; for example, 40 + 15 + 5 minutes gives
                ' one hour.
                If accumDistance Then
                    dur = downTime + upTime + flatTime
                Else
                    dur = duration
                End If
                dgv.RowCount = rows + 1
                r = dgv.Rows(rows)
                r.Visible = True
                r.Cells("user").Value = name
                r.Cells("serial").Value = serial
                r.Cells("file").Value = fileName
                r.Cells("resort").Value = location
                r.Cells("dates").Value = Format(_when, "dd MMM yyyy")
                r.Cells("weather").Value = weather
                r.Cells("ascent").Value = vAscent * hFac
                r.Cells("descent").Value = vDescent * hFac
                r.Cells("tDist").Value = totalDistance * dFac
                r.Cells("uDist").Value = upDistance * dFac
                r.Cells("dDist").Value = downDistance * dFac
                r.Cells("fDist").Value = flatDistance * dFac
                r.Cells("aSpeed").Value = avSpeed * dFac
                r.Cells("sSpeed").Value = avDownSpeed * dFac
                r.Cells("mSpeed").Value = topSpeed * sFac
                ' Hours come from dur.Hours and the seconds keep their fraction: 3725.5 s shows as
                ' "  1:02:05.500", because the custom format "  0" puts its literal spaces before
                ' the digit.
                durS = String.Format("{0,3:  0}:{1,2:00}:{2,2:00.000}", dur.Hours, dur.Minutes, dur.TotalSeconds Mod 60)
                r.Cells("duration").Value = durS
                ' CInt rounds the time to whole minutes, with halves going to the even number, and
                ' the result is split into hours and minutes. For example, 95.4 minutes becomes 95
                ' and shows as " 1:35". Hours can pass 23 here because they come from total
                ' minutes.
                r.Cells("downTime").Value = String.Format("{0,2: 0}:{1,2:00}" _
                                , CInt(downTime.TotalMinutes) \ 60 _
                                , CInt(downTime.TotalMinutes) Mod 60)
                r.Cells("upTime").Value = String.Format("{0,2: 0}:{1,2:00}" _
                                , CInt(upTime.TotalMinutes) \ 60 _
                                , CInt(upTime.TotalMinutes) Mod 60)
                r.Cells("flatTime").Value = String.Format("{0,2: 0}:{1,2:00}" _
                                , CInt(flatTime.TotalMinutes) \ 60 _
                                , CInt(flatTime.TotalMinutes) Mod 60)
                r.Cells("lifts").Value = laps
                r.Cells("maxLatGforce").Value = maxLatGforce
                r.Cells("maxAccellGforce").Value = maxAccellGforce
                r.Cells("maxDeccellGforce").Value = maxDecellGforce
                r.Cells("filePath").Value = filePath
                r.Cells("lastModDate").Value = lastMD
                r.Cells("index").Value = index
                r.Cells("user1").Value = userDesc_1
                r.Cells("user2").Value = userDesc_2
                r.Cells("user3").Value = userDesc_3
                r.Cells("user4").Value = userDesc_4
                r = Nothing
                ' The counter advances only after every cell is set, so on a failure it still
                ' holds the index of the failed row.
                rows += 1
            Catch ex As Exception
                ' Any failure is rethrown as a new Exception whose message carries that row index.
                Throw (New Exception("Error writing data to Grid row (" & rows & ")"))
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' A delegate type for a notification that takes no arguments.
    ''' </summary>
    Public Delegate Sub meClosingEventHandler()

    Private Structure wStruct
        Public wid As Short
        Public di As Short
        Public name As String
    End Structure
#End Region

#Region "Fields"
#End Region

#Region "Calc Column Totals"
    ''' <summary>
    ''' Chooses how setTotals treats a column. duration and times values go through getTime,
    ''' timeSpan values must be TimeSpans, numbers are summed as Single, dates and text are blanked,
    ''' and trackDates is left alone.
    ''' </summary>
    Public Enum colType As Short
        dates
        timeSpan
        strings
        numbers
        text
        duration
        trackDates
        times
    End Enum
    ''' <summary>
    ''' A bit set: average is 1, total is 2 and both is 3, so setTotals tests each bit with And.
    ''' </summary>
    Public Enum rowType As Short
        average = 1
        total = 2
        both = 3
    End Enum
    ''' <summary>
    ''' Fills one column's cells in the average row (index rows) and the total row (index rows + 1)
    ''' from data rows 0 to rows - 1. The grid must already have rows + 2 rows, and rows must be
    ''' above zero because the averages divide by it; enableTotals ensures both before calling.
    ''' </summary>
    Private Sub setTotals(ByVal col As String, ByVal type As colType, ByVal row As rowType)
        Dim totTime As New TimeSpan
        Dim avgTime As TimeSpan
        Dim totFloats As Single
        Dim i As Short
        Try
            Select Case type
                Case colType.duration
                    totTime = TimeSpan.Zero
                    For i = 0 To rows - 1
                        ' Each cell's value is passed through getTime to get a TimeSpan before it
                        ' is added.
                        totTime = totTime.Add(getTime(dgvStats.Rows(i).Cells(col).Value))
                    Next
                    If (row And rowType.total) <> 0 Then
                        ' Hours include whole days times 24, so a total of 1 day 6 h 15 m 10.25 s
                        ' shows 30 hours, 15 minutes and 10.250 seconds.
                        dgvStats.Rows(rows + 1).Cells(col).Value = String.Format("{0,3:  0}:{1,2:00}:{2,2:00.000}", totTime.Days * 24 + totTime.Hours, totTime.Minutes, totTime.TotalSeconds Mod 60)
                    Else
                        dgvStats.Rows(rows).Cells(col).Style.BackColor = Color.LightGray
                    End If
                    If (row And rowType.average) <> 0 Then
                        ' Integer division truncates the average to whole milliseconds: 10,000,001
                        ' ms over 3 rows gives 3,333,333 ms.
                        avgTime = TimeSpan.FromMilliseconds(CLng(totTime.TotalMilliseconds) \ rows)
                        dgvStats.Rows(rows).Cells(col).Value = String.Format("{0,3:  0}:{1,2:00}:{2,4:00.000}", avgTime.Days * 24 + avgTime.Hours, avgTime.Minutes, avgTime.TotalSeconds Mod 60)
                    Else
                        dgvStats.Rows(rows + 1).Cells(col).Style.BackColor = Color.LightGray
                    End If
                Case colType.times
                    totTime = TimeSpan.Zero
                    For i = 0 To rows - 1
                        totTime = totTime.Add(getTime(dgvStats.Rows(i).Cells(col).Value))
                    Next
                    If (row And rowType.total) <> 0 Then
                        ' These columns show only hours and minutes, again counting each whole day
                        ' as 24 hours.
                        dgvStats.Rows(rows + 1).Cells(col).Value = String.Format("{0,3:  0}:{1,2:00}", totTime.Days * 24 + totTime.Hours, totTime.Minutes)
                    Else
                        dgvStats.Rows(rows).Cells(col).Style.BackColor = Color.LightGray
                    End If
                    If (row And rowType.average) <> 0 Then
                        avgTime = TimeSpan.FromMilliseconds(CLng(totTime.TotalMilliseconds) \ rows)
                        dgvStats.Rows(rows).Cells(col).Value = String.Format("{0,3:  0}:{1,2:00}", avgTime.Days * 24 + avgTime.Hours, avgTime.Minutes)
                    Else
                        dgvStats.Rows(rows + 1).Cells(col).Style.BackColor = Color.LightGray
                    End If
                Case colType.timeSpan
                    totTime = TimeSpan.Zero
                    For i = 0 To rows - 1
                        ' Cells in a timeSpan column must hold TimeSpan values, because CType from
                        ' Object does no text parsing here.
                        totTime = totTime.Add(CType(dgvStats.Rows(i).Cells(col).Value, TimeSpan))
                    Next
                    If (row And rowType.total) <> 0 Then
                        dgvStats.Rows(rows + 1).Cells(col).Value = totTime
                    Else
                        dgvStats.Rows(rows).Cells(col).Style.BackColor = Color.LightGray
                    End If
                    If (row And rowType.average) <> 0 Then
                        ' The total is rounded to whole seconds first: 100.6 s becomes 101, and
                        ' over 3 rows that gives 33 s.
                        avgTime = TimeSpan.FromSeconds(CLng(totTime.TotalSeconds) \ rows)
                        dgvStats.Rows(rows).Cells(col).Value = avgTime
                    Else
                        dgvStats.Rows(rows + 1).Cells(col).Style.BackColor = Color.LightGray
                    End If
                Case colType.numbers
                    totFloats = 0
                    For i = 0 To rows - 1
                        ' CSng converts each cell, so numeric text and boxed numbers are both
                        ' accepted.
                        totFloats += CSng(dgvStats.Rows(i).Cells(col).Value)
                    Next
                    ' For example, ascents of 120, 300 and 90 give a total of 510 and an average
                    ' of 170; a row left out is grayed instead.
                    If (row And rowType.total) <> 0 Then
                        dgvStats.Rows(rows + 1).Cells(col).Value = totFloats
                    Else
                        dgvStats.Rows(rows + 1).Cells(col).Style.BackColor = Color.LightGray
                    End If
                    If (row And rowType.average) <> 0 Then
                        dgvStats.Rows(rows).Cells(col).Value = totFloats / rows
                    Else
                        dgvStats.Rows(rows).Cells(col).Style.BackColor = Color.LightGray
                    End If
                ' Text-like columns get no figures: both summary cells are cleared and grayed.
                Case colType.dates, colType.text
                    dgvStats.Rows(rows).Cells(col).Style.BackColor = Color.LightGray
                    dgvStats.Rows(rows + 1).Cells(col).Style.BackColor = Color.LightGray
                    dgvStats.Rows(rows).Cells(col).Value = ""
                    dgvStats.Rows(rows + 1).Cells(col).Value = ""
                ' Columns of this type are left untouched.
                Case colType.trackDates
            End Select
        Catch ex As Exception
            ' Any failure goes to HandleException with the form name, and the rest of this column
            ' is skipped.
            HandleException(Me.Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Adds or removes the two summary rows. With show set and at least one data row, each column
    ''' is summarised by its type and the row labels are written; otherwise the grid is cut back to
    ''' the data rows. Speed and g-force columns get only an average, and text columns are blanked.
    ''' </summary>
    Private Sub enableTotals(ByVal show As Boolean)
        Dim i, j As Short
        Try
            ' rows > 0 guards the divisions by rows inside setTotals.
            If show And rows > 0 Then
                dgvStats.RowCount = rows + 2                        ' add total and average rows
                setTotals("ascent", colType.numbers, rowType.both)
                setTotals("descent", colType.numbers, rowType.both)
                setTotals("tDist", colType.numbers, rowType.both)
                setTotals("uDist", colType.numbers, rowType.both)
                setTotals("dDist", colType.numbers, rowType.both)
                setTotals("fDist", colType.numbers, rowType.both)
                setTotals("aSpeed", colType.numbers, rowType.average)
                setTotals("sSpeed", colType.numbers, rowType.average)
                setTotals("mSpeed", colType.numbers, rowType.average)
                setTotals("lifts", colType.numbers, rowType.both)
                setTotals("duration", colType.duration, rowType.both)
                setTotals("file", colType.text, rowType.both)
                setTotals("resort", colType.text, rowType.both)
                setTotals("dates", colType.text, rowType.both)
                setTotals("weather", colType.text, rowType.both)
                setTotals("user", colType.text, rowType.both)
                setTotals("serial", colType.text, rowType.both)
                setTotals("maxLatGforce", colType.numbers, rowType.average)
                setTotals("maxAccellGforce", colType.numbers, rowType.average)
                setTotals("maxDeccellGforce", colType.numbers, rowType.average)
                setTotals("filePath", colType.text, rowType.both)
                setTotals("lastModDate", colType.text, rowType.both)
                setTotals("downTime", colType.times, rowType.both)
                setTotals("upTime", colType.times, rowType.both)
                setTotals("flatTime", colType.times, rowType.both)
                ' blank original where average and total are displayed
                For i = 0 To dgvStats.ColumnCount - 1
                    ' Display positions are scanned from the left, and for each one the column
                    ' shown there is found. The first visible column whose name is in the list
                    ' gets the Average and Totals labels, and Exit Sub stops the search so only
                    ' one column is labelled. If no listed column is visible, no labels are
                    ' written.
                    For j = 0 To dgvStats.ColumnCount - 1
                        If dgvStats.Columns(j).DisplayIndex = i AndAlso dgvStats.Columns(j).Visible Then
                            If dgvStats.Columns(j).Name = "Dates" _
                            Or dgvStats.Columns(j).Name = "file" _
                            Or dgvStats.Columns(j).Name = "resort" _
                            Or dgvStats.Columns(j).Name = "weather" _
                            Or dgvStats.Columns(j).Name = "user" _
                            Or dgvStats.Columns(j).Name = "serial" Then
                                dgvStats.Rows(rows).Cells(j).Value = "Average"
                                dgvStats.Rows(rows + 1).Cells(j).Value = "Totals"
                                ' White replaces the gray that setTotals gave these text cells.
                                dgvStats.Rows(rows).Cells(j).Style.BackColor = Color.White
                                dgvStats.Rows(rows + 1).Cells(j).Style.BackColor = Color.White
                                Exit Sub
                            End If
                        End If
                    Next
                Next
            Else
                ' Setting RowCount to rows drops the average and total rows while keeping every
                ' data row.
                dgvStats.RowCount = rows                                ' remove total row
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
#End Region

#Region "Events"
    Private Sub dgvStats_ColumnDisplayIndexChanged(ByVal sender As Object _
                                                   , ByVal e As DataGridViewColumnEventArgs) _
                Handles dgvStats.ColumnDisplayIndexChanged
        If rows > 0 Then
        End If
    End Sub
#End Region

End Class
