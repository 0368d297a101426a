''' <summary>
''' Moving average of the last values given (up to samples of them). calcDetails keeps one per
''' quantity (altitude, latitude, longitude) and restarts it at each route start or gap.
''' </summary>
Friend Class averagerClass
    Private Const samples As Integer = 5
    Private values(samples - 1) As Double
    Private count As Integer
    Private nextSlot As Integer

    ''' <summary>
    ''' Adds v and returns the mean of the values held. reset True forgets the earlier values
    ''' first, so the result is v itself; then 1, 2, 3 give 1, 1.5, 2.
    ''' </summary>
    Friend Function averager(ByVal v As Double, ByVal reset As Boolean) As Double
        Dim i As Integer
        Dim sum As Double = 0

        If reset Then
            count = 0
            nextSlot = 0
        End If
        values(nextSlot) = v
        nextSlot = (nextSlot + 1) Mod samples
        If count < samples Then count += 1
        For i = 0 To count - 1
            sum += values(i)
        Next
        Return sum / count
    End Function
End Class
