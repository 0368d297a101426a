Imports ValreRa

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The start: the main form, the licence decision, the edition and the registry helpers.</summary>
Public Class StartTests
    Public Sub New()
        ' Errors go to the console instead of message boxes that would wait for a click.
        sf.consoleDebug = True
    End Sub

    ''' <summary>
    ''' Clears the four licence values from the program's registry key; DeleteValue with False
    ''' raises no error when a value is absent, so this runs the same before and after each test.
    ''' </summary>
    Private Shared Sub clearLicence()
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(publics.regKeyPath)
            For Each n As String In {"Activity", "ControlBits", "Control", "Product"}
                key.DeleteValue(n, False)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The empty row leaves the licence cleared; the other row writes trial values whose Product
    ''' the start must reject, so both rows expect the evaluation version.
    ''' </summary>
    <Theory>
    <InlineData("")>
    <InlineData("7FFFFFFFFFFFFFFF7FFFFFFFFFFFFFFF")>
    Public Sub MainFormStartsAsEvaluationVersionWithoutLicence(ByVal badProduct As String)
        clearLicence()
        If badProduct <> "" Then
            ' A trial whose dates Date.FromBinary can't read is no licence either.
            publics.setRegKey("Activity", 202)
            publics.setRegKey("Control", 199)
            publics.setRegKeyS("Product", badProduct)
        End If
        ' Set False first, so the later check proves the start itself switched to the viewer.
        sf.ValreRaViewer = False
        ' Answer the activation dialog the start offers as a user would: Cancel.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f Is frmActivation AndAlso f.Visible Then f.DialogResult = DialogResult.Cancel
                               Next
                           End Sub
        t.Start()
        Dim main As New frmMain()
        main.Show()
        ' By the time Show returns the dialog has been answered, so the timer is no longer needed.
        t.Stop()
        Try
            Assert.True(sf.ValreRaViewer)
            ' The evaluation version takes its strings from the Demo resources, and the title
            ' comes from them.
            Assert.Same(ValreRa.My.Resources.Demo.ResourceManager, sf.rm)
            Assert.Equal(sf.rm.GetString("MainTitle"), main.Text)
            Assert.NotNull(sf.m_CommPort)
            Assert.NotNull(sf.deviceID)
        Finally
            main.Close()
            clearLicence()
        End Try
    End Sub

    <Fact>
    Public Sub LicenceDecision()
        clearLicence()
        Assert.False(frmMain.isLicensed(Now))
        ' A trial of 21 days as frmActivation writes it.
        Dim start As Date = Now.AddDays(-1)
        publics.setRegKey("Activity", 202)
        publics.setRegKey("Control", 199)
        ' Product is two 16-digit hex ToBinary values, start then end: Now falls between yesterday
        ' and 20 days ahead, and Now plus 30 days lies past the end.
        publics.setRegKeyS("Product", Format(start.ToBinary, "X16") & Format(start.AddDays(21).ToBinary, "X16"))
        Assert.True(frmMain.isLicensed(Now))
        Assert.False(frmMain.isLicensed(Now.AddDays(30)))
        clearLicence()
        ' Activity 205 with ControlBits 199 counts as licensed even five years ahead, so no end
        ' date is checked.
        publics.setRegKey("Activity", 205)
        publics.setRegKey("ControlBits", 199)
        Assert.True(frmMain.isLicensed(Now.AddYears(5)))
        clearLicence()
    End Sub

    <Fact>
    Public Sub EditionSwitchChoosesProgramAndStrings()
        Assert.Equal(publics.programType.bike, frmMain.editionFromArgs({"/Bike"}))
        ' Switches match regardless of case, and no arguments give ski.
        Assert.Equal(publics.programType.track, frmMain.editionFromArgs({"/track"}))
        Assert.Equal(publics.programType.ski, frmMain.editionFromArgs(New String() {}))
        Assert.False(sf.video)
        Assert.Equal(publics.programType.ski, frmMain.editionFromArgs({"/Ski", "/Video"}))
        Assert.True(sf.video)
        ' Reset so the video flag does not carry into other tests.
        sf.video = False
        Dim titles As New List(Of String)
        ' Each edition plus the evaluation version must give its own title: four distinct, none
        ' missing.
        For Each ed In {publics.programType.ski, publics.programType.bike, publics.programType.track}
            frmMain.setEdition(ed, False)
            Assert.Equal(ed, sf.program)
            titles.Add(sf.rm.GetString("MainTitle"))
        Next
        frmMain.setEdition(publics.programType.ski, True)
        titles.Add(sf.rm.GetString("MainTitle"))
        Assert.DoesNotContain(Nothing, titles)
        Assert.Equal(4, titles.Distinct().Count())
    End Sub

    <Fact>
    Public Sub RegistryHelpersAndLastFolder()
        ' 4000000000 is above Int32.MaxValue, so this round trip checks that the unsigned value
        ' comes back whole.
        publics.setRegKey("testValue", 4000000000UI)
        Assert.Equal(4000000000UI, publics.getRegKey("testValue", 0UI))
        Assert.Equal(7UI, publics.getRegKey("noSuchValue", 7UI))
        publics.setRegKeyS("testString", "abc")
        Assert.Equal("abc", publics.getRegKeyS("testString", ""))
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "valrera-path-test")
        IO.Directory.CreateDirectory(dir)
        ' Given a file, setPath keeps its folder, and getPath returns that folder while it exists.
        publics.setPath(IO.Path.Combine(dir, "trip.gbf"))
        Assert.Equal(dir, publics.getPath())
        IO.Directory.Delete(dir)
        ' A folder that has gone falls back to the default data folder.
        Assert.Equal(publics.defaultDataPath(), publics.getPath())
    End Sub
End Class
