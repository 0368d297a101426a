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
End Class
