' Turns dropped or command-line files into .cfg files. For each file it runs the external
' converter from the application folder through a temporary batch script, then rewrites the result
' so that lines naming a .sf2 file keep only the bare file name plus optional amp and pan
' settings. Label1's drop handler and Form1_Load both pass paths to MakeCfg one at a time, can
' open the results in Notepad, and hand each output path to PathEdit. PathEdit adds to the shared
' clip buffer and copies it to the clipboard. Form1_Load restores the controls from Settings.ini,
' which Form1_UnLoad rewrites in the same fixed order.
Imports System.Text

Public Class Form1
    ''' <summary>
    ''' False until Form1_Load has finished restoring settings and handling arguments; the option
    ''' 3/4/5 handlers do nothing while it is False.
    ''' </summary>
    Dim loaded As Boolean
    ''' <summary>
    ''' Holds the text PathEdit copies to the clipboard; it is reset to Nothing before each drop and
    ''' at load, so one batch's lines never carry into the next.
    ''' </summary>
    Dim clip As String
    Private Sub Label1_DragEnter(ByVal sender As Object, ByVal e As _
System.Windows.Forms.DragEventArgs) Handles Label1.DragEnter

        ' Only file drops are accepted; any other data gets the no-drop cursor, so DragDrop does
        ' not fire.
        If e.Data.GetDataPresent("FileDrop") Then

            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Returns the path of the rewritten .cfg: it converts Data into the application folder, copies
    ''' that output line by line into a new numbered file in the chosen folder, then deletes the
    ''' intermediate file; for an empty Data nothing is copied and the result is Nothing.
    ''' </summary>
    Private Function MakeCfg(ByVal Data As String, ByVal amp As String, ByVal pan As String) As String
        'クラスをインスタンス化
        Dim sw As New System.IO.StreamWriter(GetAppPath() & "\tempbat.bat", False, System.Text.Encoding.GetEncoding(932))
        sw.WriteLine("cd /d " & GetAppPath() & "\")
        ' Percent signs are doubled because cmd expands them inside a batch file, so "a%1.sf2" is
        ' written as "a%%1.sf2"; the output name has no folder, so the converter writes it into
        ' the current directory set above.
        sw.WriteLine("cfgforsf -c- """ & Replace(Data, "%", "%%") & """ """ & Replace(System.IO.Path.ChangeExtension(System.IO.Path.GetFileName(Data), ".cfg"), "%", "%%") & """")

        '閉じる

        sw.Close()
        Dim p As New System.Diagnostics.Process
        With p.StartInfo
            'ファイル名を指定する
            .FileName = "cmd.exe"
            .Arguments = "/c """ & GetAppPath() & "\tempbat.bat"""
            'シェル機能を使用しないようにする
            .UseShellExecute = False
            'コンソール・ウィンドウを開かない
            .CreateNoWindow = True
        End With
        p.Start()
        ' The wait is required: the .cfg read below exists only after the converter exits, and the
        ' batch is deleted right after.
        p.WaitForExit()
        System.IO.File.Delete(GetAppPath() & "\tempbat.bat")
        '開始
        Dim i As Integer = 1
        Dim datadir As String
        Dim path As String
        Dim datafile As String = System.IO.Path.GetFileName(Data)
        path = System.IO.Path.GetDirectoryName(Data)

        ' Passing Nothing strips the extension, so "C:\sf\piano.sf2" gives "piano".
        Dim tempfile As String = System.IO.Path.ChangeExtension(datafile, Nothing)
        ' Select Case True takes the first checked option: the application folder or the folder
        ' typed in TextBox1.
        Select Case True
            Case RadioButton1.Checked
                datadir = GetAppPath() & "\"
            Case RadioButton2.Checked
                datadir = TextBox1.Text & "\"
        End Select

        If Not Data = "" Then
            Dim sr As New System.IO.StreamReader(GetAppPath() & "\" & tempfile & ".cfg", System.Text.Encoding.GetEncoding(932))

            Dim datanm As String = tempfile & "_" & i & ".cfg"
            Dim writefile As String
            ' Dir returns "" when nothing matches, so the number climbs past existing files: with
            ' piano_1.cfg and piano_2.cfg present the loop stops at piano_3.cfg, and no file is
            ' overwritten.
            Do Until Dir(datadir & datanm) = ""
                i = i + 1
                datanm = tempfile & "_" & i & ".cfg" '別名作成
            Loop


            Dim sw2 As New System.IO.StreamWriter(datadir & datanm, True, System.Text.Encoding.GetEncoding(932))

            'StreamReaderのFileを読み込む
            Do While sr.Peek() > -1
                writefile = sr.ReadLine
                If Not writefile = "" Then
                    ' Only all-lowercase or all-uppercase extensions match; a line with ".Sf2"
                    ' goes to the else branch and is copied unchanged.
                    If writefile.IndexOf(".sf2") > -1 Or writefile.IndexOf(".SF2") > -1 Then
                        ' The source folder is cut out and every slash and backslash removed:
                        ' "C:\sf\piano.sf2" with path "C:\sf" becomes "piano.sf2 amp=100 pan=0",
                        ' since amp carries its own trailing space.
                        sw2.WriteLine(writefile.Replace(path, "").Replace("\", "").Replace("/", "") & " " & amp & pan) '書き込み
                    Else

                        sw2.WriteLine(writefile)
                    End If
                Else
                    ' Blank lines are kept so the output follows the converter's layout.
                    sw2.WriteLine()

                End If

            Loop

            sr.Close()
            sw2.Close()
            'アプリケーションのフォルダに生成される方を消す
            System.IO.File.Delete(GetAppPath() & "\" & tempfile & ".cfg")
            ' Assigning to the function name sets the return value.
            MakeCfg = datadir & datanm
        End If

    End Function
    'アプリケーションのパスを取得する
    Public Shared Function GetAppPath() As String
        ' The folder of the running executable; the converter, the temporary batch, the
        ' intermediate .cfg and Settings.ini are all resolved against it.
        Return System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly().Location)

    End Function
    Private Sub Label1_DragDrop(ByVal sender As Object, ByVal e As _
System.Windows.Forms.DragEventArgs) Handles Label1.DragDrop
        clip = Nothing
        Dim amp As String
        If CheckBox1.Checked = True Then
            amp = "amp=100 "

        Else
            amp = ""
        End If
        Dim temp As String
        Dim datastr() As String
        Dim pan As String
        If CheckBox2.Checked = True Then
            pan = "pan=0"
        Else
            pan = ""
        End If
        ' For a file drop this yields a String array of full paths, handled in order.
        datastr = e.Data.GetData("FileDrop", False)
        For j As Integer = 0 To datastr.Length - 1
            temp = MakeCfg(datastr(j), amp, pan)
            ' Options 3 and 5 open each generated file in Notepad, quoted so paths with spaces
            ' stay whole.
            If CheckBox4.Checked = True AndAlso (RadioButton3.Checked Or RadioButton5.Checked = True) Then
                System.Diagnostics.Process.Start( _
               Environment.GetFolderPath(Environment.SpecialFolder.System) _
             + "\notepad.exe", """" & temp & """")
            End If
            If CheckBox5.Checked = True Then

                ' Called inside the loop, so the clipboard ends up holding one line per dropped
                ' file.
                Call PathEdit(temp)

            End If
        Next
        ' Options 4 and 5 open the file named in TextBox2 once, after the whole batch, and only
        ' when a path is set.
        If CheckBox4.Checked = True AndAlso (RadioButton4.Checked Or RadioButton5.Checked = True) AndAlso TextBox2.Text <> "" Then
            System.Diagnostics.Process.Start( _
            Environment.GetFolderPath(Environment.SpecialFolder.System) _
          + "\notepad.exe", TextBox2.Text)

        End If
    End Sub
    ''' <summary>
    ''' Adds cfgname to clip as a full path (option 6) or as a file name only (option 7); with
    ''' CheckBox6, "C:\out\piano_1.cfg" under option 7 becomes source "piano_1.cfg" and a line
    ''' break.
    ''' </summary>
    Private Sub PathEdit(ByVal cfgname As String)
        Dim finalfile As String
        Select Case True
            Case RadioButton6.Checked
                finalfile = cfgname
            Case RadioButton7.Checked
                finalfile = System.IO.Path.GetFileName(cfgname)
        End Select
        If CheckBox6.Checked = True Then
            clip = clip & "source " & Chr(34) & finalfile & Chr(34) & vbCrLf
        Else
            clip = clip & finalfile & vbCrLf
        End If
        ' Joining a Nothing clip with a string yields just that string, so the first call needs no
        ' special case.
        Clipboard.SetText(clip)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            TextBox1.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            TextBox2.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        TextBox1.Enabled = False
        Button1.Enabled = False
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        TextBox1.Enabled = True
        Button1.Enabled = True
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        ' While loaded is False, Form1_Load is still restoring settings. Skipping here leaves the
        ' enabled state to CheckBox4's handler.
        If loaded = True Then
            TextBox2.Enabled = False
            Button2.Enabled = False
        End If
    End Sub

    Private Sub RadioButton4_5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged, RadioButton5.CheckedChanged
        If loaded = True Then
            TextBox2.Enabled = True
            Button2.Enabled = True
        End If

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim amp As String = If(CheckBox1.Checked, "amp=100 ", "")
        Dim pan As String = If(CheckBox2.Checked, "pan=0", "")

        ' A missing converter only triggers a prompt; loading carries on either way.
        If System.IO.File.Exists(GetAppPath() & "\cfgforsf.exe") = False Then
            If MsgBox("このソフトは、Cfg For Soundfont（cfgforsf.exe)が無いと動作しません。" & vbCrLf & _
       "ダウンロードサイトのリンクがあるページを表示しますか？", _
            MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                System.Diagnostics.Process.Start( _
             "http://www15.atwiki.jp/timidity/pages/15.html")
            End If
        End If

        If System.IO.File.Exists(GetAppPath() & "\Settings.ini") = True Then

            Dim setting() As String
            ' Lines are read by position, so indices 0 to 13 must match Form1_UnLoad's write
            ' order; Boolean.Parse throws on anything but True or False, while indices 0 to 2 are
            ' compared as text.
            setting = System.IO.File.ReadAllLines(GetAppPath() & "\Settings.ini", System.Text.Encoding.GetEncoding(932))

            If setting(0) = "True" Then
                CheckBox1.Checked = True
                amp = "amp=100 "
            Else
                CheckBox1.Checked = False
                amp = ""
            End If
            If setting(1) = "True" Then
                CheckBox2.Checked = True
                pan = "pan=0"
            Else
                CheckBox2.Checked = False
                pan = ""
            End If
            ' Only RadioButton1 is stored; RadioButton2 is restored as its opposite.
            If setting(2) = "True" Then
                RadioButton1.Checked = True
                RadioButton2.Checked = False
            Else
                RadioButton1.Checked = False
                RadioButton2.Checked = True
            End If
            TextBox1.Text = setting(3)
            CheckBox3.Checked = Boolean.Parse(setting(4))
            RadioButton3.Checked = Boolean.Parse(setting(5))
            RadioButton4.Checked = Boolean.Parse(setting(6))
            RadioButton5.Checked = Boolean.Parse(setting(7))
            TextBox2.Text = setting(8)
            ' CheckBox4 is restored after the options, so its handler sees the restored
            ' RadioButton3; it fires only when the value differs from the designer's.
            CheckBox4.Checked = Boolean.Parse(setting(9))
            CheckBox5.Checked = Boolean.Parse(setting(10))
            CheckBox6.Checked = Boolean.Parse(setting(11))
            RadioButton6.Checked = Boolean.Parse(setting(12))
            RadioButton7.Checked = Boolean.Parse(setting(13))
        End If

        OpenFileDialog1.Filter = "cfgファイル|*.cfg"
        OpenFileDialog1.FileName = ""
        Dim temp As String
        Dim processf As Boolean = False
        Dim Filef As Boolean = False
        clip = Nothing
        'コマンドラインの引数でランダム入力を処理
        For Each arg As String In My.Application.CommandLineArgs
            ' Each command-line argument goes through the same path as a dropped file.
            temp = MakeCfg(arg, amp, pan)
            If CheckBox4.Checked = True AndAlso (RadioButton3.Checked Or RadioButton5.Checked = True) Then
                System.Diagnostics.Process.Start( _
                                Environment.GetFolderPath(Environment.SpecialFolder.System) _
                              + "\notepad.exe", """" & temp & """")

            End If
            ' processf is set only inside the loop, so a start without arguments always shows the
            ' form even with CheckBox3 checked.
            If CheckBox3.Checked = True Then
                processf = True
            End If
            ' Marks that at least one argument was handled, so a plain start never opens the
            ' TextBox2 file.
            Filef = True
            If CheckBox5.Checked = True Then
                Call PathEdit(temp)
            End If
        Next
        If Filef = True AndAlso _
        CheckBox4.Checked = True AndAlso (RadioButton4.Checked Or RadioButton5.Checked = True) AndAlso TextBox2.Text <> "" Then

            System.Diagnostics.Process.Start( _
        Environment.GetFolderPath(Environment.SpecialFolder.System) _
      + "\notepad.exe", TextBox2.Text)
        End If
        ' End stops the program at once without closing the form, so Form1_UnLoad does not run and
        ' settings are not saved on this path.
        If processf = True Then
            End
        End If
        ' Set last, so the option handlers react only to changes the user makes.
        loaded = True
    End Sub

    Private Sub Form1_UnLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed
        ' Removes a batch left behind if a conversion stopped before its own delete.
        System.IO.File.Delete(GetAppPath() & "\tempbat.bat")
        ' Writes 14 lines in the order Form1_Load reads them; Booleans are written as True or
        ' False, which Boolean.Parse accepts.
        Dim setting As New System.IO.StreamWriter(GetAppPath() & "\Settings.ini", False, System.Text.Encoding.GetEncoding(932))
        setting.WriteLine(CheckBox1.Checked)
        setting.WriteLine(CheckBox2.Checked)
        setting.WriteLine(RadioButton1.Checked)
        setting.WriteLine(TextBox1.Text)
        setting.WriteLine(CheckBox3.Checked)
        setting.WriteLine(RadioButton3.Checked)
        setting.WriteLine(RadioButton4.Checked)
        setting.WriteLine(RadioButton5.Checked)
        setting.WriteLine(TextBox2.Text)
        setting.WriteLine(CheckBox4.Checked)
        setting.WriteLine(CheckBox5.Checked)
        setting.WriteLine(CheckBox6.Checked)
        setting.WriteLine(RadioButton6.Checked)
        setting.WriteLine(RadioButton7.Checked)
        setting.Close()

    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        ' The path box and its button follow the check, and stay off while option 3 is chosen.
        ' The option buttons are flipped, not assigned. This stays correct only because the
        ' designer starts them disabled while CheckBox4 is unchecked, and each change of the
        ' check flips them once.
        TextBox2.Enabled = CheckBox4.Checked And Not RadioButton3.Checked
        Button2.Enabled = CheckBox4.Checked And Not RadioButton3.Checked
        RadioButton3.Enabled = Not RadioButton3.Enabled
        RadioButton4.Enabled = Not RadioButton4.Enabled
        RadioButton5.Enabled = Not RadioButton5.Enabled
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        ' Like CheckBox4's handler, this one flips instead of assigning, so the controls track
        ' CheckBox5 only while each change of the check flips them exactly once.
        CheckBox6.Enabled = Not CheckBox6.Enabled
        RadioButton6.Enabled = Not RadioButton6.Enabled
        RadioButton7.Enabled = Not RadioButton7.Enabled
    End Sub
End Class
