''' <summary>Waiting in the tests: on what a job promises, never on a fixed time.</summary>
Friend Module Waits
    ''' <summary>Pumps messages until cond holds or the time runs out; returns cond.</summary>
    Friend Function waitFor(ByVal cond As Func(Of Boolean), ByVal seconds As Double) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until cond()
            If Now > until Then Return cond()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function
End Module
