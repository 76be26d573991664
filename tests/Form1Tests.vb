Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports Xunit

' Drives Form1 as the program joins it, in the folder where App.exe and the stand-ins are built,
' on SoundFont files that each test writes.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Settings.ini and the generated .cfg files land in this shared application folder, so every
    ''' test clears them there instead of in its own folder.
    ''' </summary>
    Private ReadOnly appDir As String = Form1.GetAppPath()
    ''' <summary>
    ''' A fresh random folder under the temp path per test instance holds the written SoundFonts and
    ''' any chosen output, so tests do not see each other's files.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private form As Form1

    Public Sub New()
        Directory.CreateDirectory(work)
        ' Clearing before the test as well as after keeps leftovers of an earlier, aborted run
        ' from changing the designer defaults or the _1 numbering that the asserts expect.
        Cleanup()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the form writes Settings.ini, as the settings test shows, so Cleanup must run
        ' after Close or that file would survive into the next test.
        If form IsNot Nothing Then form.Close()
        Cleanup()
        Directory.Delete(work, True)
    End Sub

    Private Sub Cleanup()
        File.Delete(Path.Combine(appDir, "Settings.ini"))
        For Each cfg As String In Directory.GetFiles(appDir, "*.cfg")
            File.Delete(cfg)
        Next
    End Sub

    ' Writes NAME.sf2: a RIFF "sfbk" file with an INFO list, then a "pdta" list whose "phdr" chunk
    ' holds presets 0:0 and 128:0 and the terminal record.
    Private Function Sf2(ByVal name As String) As String
        Dim file As String = Path.Combine(work, name & ".sf2")
        Using w As New BinaryWriter(IO.File.Create(file))
            ' Sizes count bytes after each 8-byte header: RIFF holds 4 ("sfbk") + 12 (INFO list
            ' header and type) + 12 (pdta list header and type) + 8 (phdr header) + 114 = 150; the
            ' Integer writes emit 4 little-endian bytes.
            w.Write("RIFF".ToCharArray()) : w.Write(4 + 12 + 12 + 8 + 3 * 38)
            w.Write("sfbkLIST".ToCharArray()) : w.Write(4)
            w.Write("INFOLIST".ToCharArray()) : w.Write(4 + 8 + 3 * 38)
            w.Write("pdtaphdr".ToCharArray()) : w.Write(3 * 38)
            ' The third record, bank 0, is the terminal one that ReadPresets drops, so the cfg
            ' shows only 0:0 and 128:0.
            For Each bank As Short In {0S, 128S, 0S}
                ' 20 zero bytes for the name, preset 0, the bank, then 14 zero bytes make the
                ' 38-byte record.
                w.Write(New Byte(19) {}) : w.Write(0S) : w.Write(bank) : w.Write(New Byte(13) {})
            Next
        End Using
        Return file
    End Function

    ' Opens Form1 with these command-line arguments, handed in as WindowsFormsApplicationBase.Run does.
    Private Function Open(ByVal ParamArray args() As String) As Form1
        ' My.Application is reached by reflection because the test starts Form1 directly rather
        ' than through the application's Run.
        Dim app As Object = GetType(Form1).Assembly.GetType("My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        GetType(ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(app, New ReadOnlyCollection(Of String)(args))
        form = New Form1
        form.Show()
        Return form
    End Function

    ' Raises Label1's DragEnter or DragDrop event with this data.
    Private Function Raise(ByVal name As String, ByVal data As DataObject) As DragEventArgs
        ' Effect starts as None with All allowed, so a DragEnter handler that accepts the data
        ' shows up as a changed Effect.
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        ' OnDragEnter and OnDragDrop are protected on Control, so they are invoked by reflection
        ' to fire the handlers attached to Label1.
        GetType(Control).GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Label1, {e})
        Return e
    End Function

    Private Sub Drop(ByVal ParamArray files() As String)
        Raise("DragDrop", New DataObject(DataFormats.FileDrop, files))
    End Sub

    Private Function Cfg(ByVal name As String, Optional ByVal dir As String = Nothing) As String()
        Return File.ReadAllLines(Path.Combine(If(dir, appDir), name), Text.Encoding.GetEncoding(932))
    End Function

    ' Runs App.exe as a process of its own with these arguments and a Settings.ini of these lines,
    ' separated by spaces, and returns its standard output once it has ended.
    Private Function RunApp(ByVal settings As String, ByVal ParamArray args() As String) As String
        ' Two spaces in a row give an empty line, such as the empty fourth line, the position that
        ' held TextBox1's folder in the saved settings.
        File.WriteAllText(Path.Combine(appDir, "Settings.ini"), settings.Replace(" ", vbCrLf))
        ' Each argument is quoted so that SoundFont paths with spaces stay whole.
        Dim info As New ProcessStartInfo(Path.Combine(appDir, "App.exe"), """" & String.Join(""" """, args) & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.WorkingDirectory = appDir
        Using p As Process = Process.Start(info)
            ' After 60 seconds the process is killed, and the following assert then fails with its
            ' message.
            If Not p.WaitForExit(60000) Then p.Kill()
            Assert.True(p.HasExited AndAlso p.ExitCode = 0, "App.exe did not end by itself")
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    <Fact>
    Public Sub StartOpensWithDesignerDefaultsAndConvertsArguments()
        Dim f As Form1 = Open(Sf2("a"))
        Assert.True(f.Visible)
        Assert.Equal("CreateCFG", f.Text)
        Assert.True(f.CheckBox1.Checked And f.CheckBox2.Checked And f.RadioButton1.Checked And f.RadioButton4.Checked And f.RadioButton7.Checked)
        Assert.False(f.CheckBox3.Checked Or f.CheckBox4.Checked Or f.CheckBox5.Checked Or f.TextBox2.Enabled Or f.CheckBox6.Enabled)
        ' The expected lines name the font by its file name only, with amp and pan added under the
        ' designer defaults.
        Assert.Equal({"bank 0", "0 %font ""a.sf2"" 0 0 amp=100 pan=0", "drumset 0", "0 %font ""a.sf2"" 128 0 amp=100 pan=0"}, Cfg("a_1.cfg"))
    End Sub

    <Fact>
    Public Sub SettingsAreSavedOnCloseAndShownAgain()
        Dim f As Form1 = Open()
        f.CheckBox1.Checked = False
        f.RadioButton2.Checked = True
        f.TextBox1.Text = work
        f.CheckBox4.Checked = True
        f.RadioButton5.Checked = True
        f.TextBox2.Text = "chosen.cfg"
        f.CheckBox5.Checked = True
        f.RadioButton6.Checked = True
        f.Close()
        ' Fourteen lines in a fixed order; TextBox1's folder is the fourth and TextBox2's name the
        ' ninth.
        Assert.Equal({"False", "True", "False", work, "False", "False", "False", "True", "chosen.cfg", "True", "True", "False", "True", "False"},
                     File.ReadAllLines(Path.Combine(appDir, "Settings.ini")))
        f = Open()
        Assert.False(f.CheckBox1.Checked Or f.RadioButton1.Checked)
        Assert.True(f.RadioButton2.Checked And f.CheckBox4.Checked And f.RadioButton5.Checked And f.CheckBox5.Checked And f.RadioButton6.Checked)
        Assert.True(f.TextBox2.Enabled And f.RadioButton3.Enabled And f.CheckBox6.Enabled)
        Assert.Equal(work, f.TextBox1.Text)
        Assert.Equal("chosen.cfg", f.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub DropWritesNumberedCfgForEachFile()
        Dim f As Form1 = Open()
        Dim a As String = Sf2("a")
        Drop(a, Sf2("b"))
        Assert.Contains("0 %font ""a.sf2"" 0 0 amp=100 pan=0", Cfg("a_1.cfg"))
        Assert.Contains("0 %font ""b.sf2"" 128 0 amp=100 pan=0", Cfg("b_1.cfg"))
        f.CheckBox1.Checked = False
        f.CheckBox2.Checked = False
        Drop(a)
        ' Dropping the same file again yields _2 beside _1; with CheckBox1 and CheckBox2 cleared,
        ' neither amp= nor pan= appears.
        Dim again As String = String.Join(vbLf, Cfg("a_2.cfg"))
        Assert.Contains("0 %font ""a.sf2"" 0 0", again)
        Assert.DoesNotContain("amp=", again)
        Assert.DoesNotContain("pan=", again)
    End Sub

    <Fact>
    Public Sub DragEnterAcceptsFilesOnly()
        Open()
        Assert.Equal(DragDropEffects.All, Raise("DragEnter", New DataObject(DataFormats.FileDrop, {"a.sf2"})).Effect)
        Assert.Equal(DragDropEffects.None, Raise("DragEnter", New DataObject(DataFormats.Text, "a.sf2")).Effect)
    End Sub

    <Fact>
    Public Sub ChosenOutputFolderGetsTheCfg()
        Dim f As Form1 = Open()
        f.RadioButton2.Checked = True
        f.TextBox1.Text = work
        Drop(Sf2("a"))
        Assert.Contains("0 %font ""a.sf2"" 0 0 amp=100 pan=0", Cfg("a_1.cfg", work))
        Assert.False(File.Exists(Path.Combine(appDir, "a_1.cfg")))
    End Sub

    <Fact>
    Public Sub ClipboardGetsTheNamesOfTheDrop()
        Dim f As Form1 = Open()
        f.CheckBox5.Checked = True
        f.CheckBox6.Checked = True
        Drop(Sf2("a"), Sf2("b"))
        ' Each dropped file adds one "source" line ending in CRLF; with RadioButton6 checked the
        ' line carries the full path in appDir instead.
        Assert.Equal("source ""a_1.cfg""" & vbCrLf & "source ""b_1.cfg""" & vbCrLf, Clipboard.GetText())
        f.RadioButton6.Checked = True
        Drop(Sf2("a"))
        Assert.Equal("source """ & appDir & "\a_2.cfg""" & vbCrLf, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub CommandLineWithCheckBox3ConvertsAndEndsWithoutWindow()
        RunApp("True True True  True False True False  False False False False True", Sf2("a"), Sf2("b"))
        Assert.Contains("0 %font ""a.sf2"" 0 0 amp=100 pan=0", Cfg("a_1.cfg"))
        Assert.Contains("0 %font ""b.sf2"" 0 0 amp=100 pan=0", Cfg("b_1.cfg"))
    End Sub

    <Fact>
    Public Sub NotepadShowsTheGeneratedAndTheChosenCfg()
        Dim chosen As String = Path.Combine(work, "chosen.cfg")
        File.WriteAllText(chosen, "source chosen")
        ' The chosen cfg's path sits in the ninth line; as the string is split on spaces, it stays
        ' one line only if it has none.
        Dim shown As String = RunApp("True True True  True False False True " & chosen & " True False False False True", Sf2("a"))
        Assert.Contains("0 %font ""a.sf2"" 128 0 amp=100 pan=0", shown)
        Assert.Contains("source chosen", shown)
    End Sub
End Class
