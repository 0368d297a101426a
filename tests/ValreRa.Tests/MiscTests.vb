Imports ValreRa

''' <summary>Options, desktop shortcuts, About, the forms' resources and closing the main form.</summary>
Public Class MiscTests
    Public Sub New()
        ' Errors go to the console instead of message boxes that would wait for a click.
        sf.consoleDebug = True
    End Sub

    ''' <summary>
    ''' Answers modal dialogs while it runs: a form of type T is handed to onForm (once it is
    ''' visible), any other modal form is cancelled, as the activation offer at the start is.
    ''' </summary>
    Private Shared Function answer(Of T As Form)(ByVal onForm As Action(Of T)) As Timer
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If Not f.Visible OrElse Not f.Modal Then Continue For
                                    If TypeOf f Is T Then
                                        onForm(CType(f, T))
                                    Else
                                        f.DialogResult = DialogResult.Cancel
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    Private Shared Function startMain() As frmMain
        Using tm = answer(Of frmActivation)(Sub(f) f.DialogResult = DialogResult.Cancel)
            Dim main As New frmMain()
            main.Show()
            Return main
        End Using
    End Function

    Private Shared Function field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>The fields of a shortcut file as the stand-in writes them (name=value lines).</summary>
    Private Shared Function shortcut(ByVal name As String) As Dictionary(Of String, String)
        Dim file As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), name)
        Return IO.File.ReadAllLines(file).Where(Function(l) l.Contains("=")).ToDictionary(Function(l) l.Substring(0, l.IndexOf("=")), Function(l) l.Substring(l.IndexOf("=") + 1))
    End Function

    <Fact>
    Public Sub OptionsSurviveRestart()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "valrera-options-test")
        IO.Directory.CreateDirectory(dir)
        publics.setRegKeyS("lastPath", "")
        Dim main As frmMain = startMain()
        Dim asked As Boolean = False
        ' Tools > Options: pick the smoothing values and the save location (Browse), then Exit.
        Using tm = answer(Of frmOptions)(Sub(f)
                                             If asked Then Exit Sub
                                             asked = True
                                             f.cboxGEsmoothing.Text = "4"
                                             f.cboxGMsmoothing.Text = "7"
                                             CType(field(f, "_fbdSaveLocation"), FolderBrowserDialog).SelectedPath = dir
                                             ' The folder dialog that Browse opens is cancelled: the form keeps the path it was given.
                                             f.BeginInvoke(Sub()
                                                               CType(field(f, "_cmdBrowse_1"), Button).PerformClick()
                                                               CType(field(f, "_cmdClose"), Button).PerformClick()
                                                           End Sub)
                                         End Sub)
            main.mnuToolsOptions.PerformClick()
        End Using
        main.Close()
        sf.GEsmoothing = 1
        sf.GMsmoothing = 1
        ' A new start reads them back.
        main = startMain()
        Try
            Assert.Equal(4S, sf.GEsmoothing)
            Assert.Equal(7S, sf.GMsmoothing)
            Assert.Equal(dir, publics.getPath())
            Using frm As New frmOptions()
                frmMain.showOptions(frm)
                Assert.Equal("4", frm.cboxGEsmoothing.Text)
                Assert.Equal(dir, frm.Controls("lblSaveLoc").Text)
            End Using
        Finally
            main.Close()
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(publics.regKeyPath).DeleteValue("dataPath", False)
            IO.Directory.Delete(dir)
        End Try
    End Sub

    ''' <summary>Double-clicking a pin of the options opens the picker; the pin clicked there is shown and the options stay usable.</summary>
    <Fact>
    Public Sub OptionsPinPickerChoosesTheClickedPin()
        Using opts As New frmOptions()
            opts.Show()
            Dim click As Reflection.MethodInfo = GetType(frmPinPicker).GetMethod("dgvIcons_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Using tm = answer(Of frmPinPicker)(Sub(f) f.BeginInvoke(Sub() click.Invoke(f, {Nothing, New DataGridViewCellEventArgs(0, 2)})))
                GetType(frmOptions).GetMethod("pcGE1_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(opts, {Nothing, EventArgs.Empty})
            End Using
            Assert.Same(opts.pinImages(2), CType(field(opts, "_pcGE1"), PictureBox).Image)
            Assert.True(opts.Enabled)
            opts.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ShortcutsForTheEditionsAndTheirRemoval()
        frmMain.setEdition(publics.programType.ski, False)
        Dim dir As String = Application.StartupPath & "\"
        Using frm As New frmShortcut(Nothing)
            frm.Show()
            For Each cb In {"_cbBike", "_cbTrack", "_cbViewer", "_cbHotKey", "_rbAlt"}
                CType(field(frm, cb), Object).Checked = True
            Next
            CType(field(frm, "_tbChar"), TextBox).Text = "G"
            ' Help shows the help box; its OK closes it.
            Dim helpText As String = ""
            Using tm = answer(Of frmShortcutHelpBox)(Sub(f)
                                                         helpText = f.Controls("txtHelp").Text
                                                         f.AcceptButton.PerformClick()
                                                     End Sub)
                CType(field(frm, "_cmdHelp"), Button).PerformClick()
            End Using
            Assert.Contains("Hot-Key", helpText)
            CType(field(frm, "_cmdOK"), Button).PerformClick()
        End Using
        Dim ski = shortcut("ValreRa-Ski.lnk")
        Assert.Equal(dir & "ValreRa.exe", ski("TargetPath"))
        Assert.Equal("/Ski", ski("Arguments"))
        Assert.Equal("Alt+G", ski("Hotkey"))
        Assert.Equal(dir, ski("WorkingDirectory"))
        ' Only the first shortcut gets the hot key.
        Assert.Equal({"/Bike", ""}, {shortcut("ValreRa-Bike.lnk")("Arguments"), shortcut("ValreRa-Bike.lnk")("Hotkey")})
        Assert.Equal("/Track", shortcut("ValreRa-Track.lnk")("Arguments"))
        Assert.Equal(dir & "valrera-GT.exe", shortcut("ValreRa-GT.lnk")("TargetPath"))
        ' Tools > Remove Shortcuts.
        Using frm As New frmShortcut(Nothing)
            frm.uninstall()
        End Using
        Dim desk As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Assert.Empty(IO.Directory.GetFiles(desk, "ValreRa-*.lnk"))
    End Sub

    <Fact>
    Public Sub EvaluationVersionMakesDemoAndImageViewerShortcuts()
        frmMain.setEdition(publics.programType.ski, True)
        Try
            Dim frm As New frmShortcut(Nothing)
            ' Its Load makes them without asking and closes the form.
            frm.Show()
            Assert.True(frm.IsDisposed OrElse Not frm.Visible)
            Dim dir As String = Application.StartupPath & "\"
            Assert.Equal(dir & "valrera.exe", shortcut("ValreRa-Demo.lnk")("TargetPath"))
            Assert.Equal("", shortcut("ValreRa-Demo.lnk")("Arguments"))
            Assert.Equal(dir & "valrera-IV.exe", shortcut("ValreRa-IV.lnk")("TargetPath"))
        Finally
            frmMain.setEdition(publics.programType.ski, False)
            For Each f In IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "ValreRa-*.lnk")
                IO.File.Delete(f)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheEditionsTexts()
        ' Help > About from the main form; OK gives the main form back.
        Dim main As frmMain = startMain()
        Dim shown As String = ""
        Using tm = answer(Of frmHelp)(Sub(f)
                                          shown = CType(field(f, "_lblTitle"), Label).Text
                                          f.BeginInvoke(Sub() CType(field(f, "_cmdOK"), Button).PerformClick())
                                      End Sub)
            main.mnuHelpAbout.PerformClick()
        End Using
        Assert.Equal(sf.rm.GetString("helpTitle"), shown)
        Assert.True(main.Enabled)
        main.Close()
        Dim titles As New List(Of String)
        ' Each edition and the evaluation version.
        For Each ed In {Tuple.Create(publics.programType.ski, False), Tuple.Create(publics.programType.bike, False),
                        Tuple.Create(publics.programType.track, False), Tuple.Create(publics.programType.ski, True)}
            frmMain.setEdition(ed.Item1, ed.Item2)
            Using frm As New frmHelp()
                Dim title As String = CType(field(frm, "_lblTitle"), Label).Text
                Assert.Equal(sf.rm.GetString("helpTitle"), title)
                Assert.EndsWith(sf.rm.GetString("label1Text2"), CType(field(frm, "_Label1"), Label).Text)
                Assert.Equal(Environment.OSVersion.Version.Major & "." & Environment.OSVersion.Version.Minor, CType(field(frm, "_lblOsVersion"), Label).Text)
                titles.Add(title)
            End Using
        Next
        frmMain.setEdition(publics.programType.ski, False)
        Assert.Equal(4, titles.Distinct().Count())
    End Sub

    ''' <summary>
    ''' Every form of the program opens without a missing resource: each is made with plain
    ''' arguments (an empty trip analyser where it takes one); those made without arguments are
    ''' also shown and closed, with the main form started as the program does. Message boxes and
    ''' file dialogs a form opens are cancelled. Left out: frmMain (started here) and frmGErender,
    ''' whose owner-drawn icon list repaints without end under Mono (the GeoTagger's area); frmHedCam
    ''' is made but not shown (it looks for ffmpeg.exe beside the running program).
    ''' </summary>
    <Fact>
    Public Sub EveryFormOpens()
        Dim main As frmMain = startMain()
        Dim an As New frmAnalyse(Nothing)
        Dim failures As New List(Of String)
        Dim out As New IO.StringWriter()
        Dim console0 As IO.TextWriter = Console.Out
        Console.SetOut(out)
        Using tm = answer(Of Form)(Sub(f) f.DialogResult = DialogResult.Cancel)
            For Each ty In GetType(frmMain).Assembly.GetTypes().Where(Function(x) GetType(Form).IsAssignableFrom(x))
                If ty Is GetType(frmMain) OrElse ty Is GetType(frmGErender) Then Continue For
                Dim ctor = ty.GetConstructors(Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)(0)
                Dim args As New List(Of Object)
                For Each p In ctor.GetParameters()
                    Dim pt As Type = If(p.ParameterType.IsByRef, p.ParameterType.GetElementType(), p.ParameterType)
                    If pt Is GetType(frmAnalyse) Then
                        args.Add(an)
                    ElseIf pt.IsValueType Then
                        args.Add(Activator.CreateInstance(pt))
                    ElseIf pt.IsArray Then
                        args.Add(Array.CreateInstance(pt.GetElementType(), 0))
                    ElseIf pt Is GetType(Bitmap) Then
                        args.Add(New Bitmap(10, 10))
                    ElseIf pt Is GetType(String) Then
                        args.Add("")
                    Else
                        args.Add(Nothing)
                    End If
                Next
                Try
                    Dim frm As Form = CType(ctor.Invoke(args.ToArray()), Form)
                    If args.Count = 0 AndAlso ty IsNot GetType(frmHedCam) Then
                        frm.Show()
                        Application.DoEvents()
                    End If
                    frm.Close()
                    frm.Dispose()
                Catch ex As Exception
                    Dim inner As Exception = If(ex.InnerException, ex)
                    failures.Add(ty.Name & ": " & inner.GetType().Name & ": " & inner.Message)
                End Try
            Next
        End Using
        Console.SetOut(console0)
        main.Close()
        ' What the forms' handlers caught and reported about resources.
        failures.AddRange(out.ToString().Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.Contains("resources")))
        Assert.Empty(failures)
    End Sub

    ''' <summary>
    ''' Closing the main form ends the analysers, closes the port and ends the port's parser
    ''' thread, so the process can end. The port is one end of a socat pseudo-terminal pair.
    ''' </summary>
    <Fact>
    Public Sub ClosingMainEndsAnalysersAndPort()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "valrera-close-test")
        IO.Directory.CreateDirectory(dir)
        Dim port As String = IO.Path.Combine(dir, "com")
        Dim socat As Diagnostics.Process = Diagnostics.Process.Start("socat", "pty,raw,echo=0,link=" & port & " pty,raw,echo=0,link=" & IO.Path.Combine(dir, "dev"))
        Try
            Dim main As frmMain = startMain()
            main.mnuFileAnalyse.PerformClick()
            Dim an As frmAnalyse = sf.globalAnalyseCollection.Cast(Of frmAnalyse)().Last()
            Assert.True(an.Visible)
            ' socat makes the pseudo terminal's link (a minute at most on a slow machine).
            waitFor(Function() IO.File.Exists(port), 60)
            sf.m_CommPort.open(port, 115200)
            Assert.True(sf.m_CommPort.isOpen())
            Dim parser As Threading.Thread = CType(field(sf.m_CommPort, "hDataReceicedTask"), Threading.Thread)
            main.Close()
            Assert.False(an.Visible)
            Assert.False(sf.globalAnalyseCollection.Contains(an.MyID))
            Assert.False(sf.m_CommPort.isOpen())
            Assert.True(parser.Join(60000))
        Finally
            socat.Kill()
            socat.WaitForExit()
            IO.Directory.Delete(dir, True)
        End Try
    End Sub
End Class
