Imports System.IO
Imports System.Windows.Forms
Imports ByomeiKunEx
Imports Xunit

' The links to other programs: the DPC application setting and link, the update tool, help, site,
' About and 終了, each through the main form's own menu items and buttons. The programs are
' started through the native shell32 stand-in, so each test looks for the started process.
Public Class LinkTests

    ''' <summary>
    ''' The output folder without a trailing slash, so it can match the folder arguments passed to
    ''' started programs and the "$PWD" that the xdg-open log records (for example "/out/" becomes
    ''' "/out").
    ''' </summary>
    Private Shared ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)

    ''' <summary>Waits for a process whose arguments end with args, returns them and ends it.</summary>
    Private Shared Function TakeProcess(ParamArray args() As String) As String()
        ' Polls up to 100 rounds, 100 ms apart (about ten seconds), then gives up with Nothing,
        ' which fails the caller's Assert.NotNull.
        For i As Integer = 1 To 100
            ' Entries of /proc that are not processes, or processes that end while being read,
            ' throw at the read, CInt or GetProcessById, and are skipped by the empty Catch.
            For Each p As String In Directory.GetDirectories("/proc")
                Try
                    ' cmdline separates arguments with NUL and ends with one. Trimming first
                    ' avoids an empty last element, so "a\0b\0" gives {"a","b"}.
                    Dim cmd() As String = File.ReadAllText(Path.Combine(p, "cmdline")).TrimEnd(ChrW(0)).Split(ChrW(0))
                    ' Only the tail is compared, so leading entries before the program path still
                    ' allow a match. For example, args {exe, code} matches {runner, exe, code}.
                    If cmd.Length >= args.Length AndAlso cmd.Skip(cmd.Length - args.Length).SequenceEqual(args) Then
                        ' The match is killed so the started program does not outlive the test.
                        ' Its whole command line is returned.
                        Process.GetProcessById(CInt(Path.GetFileName(p))).Kill()
                        Return cmd
                    End If
                Catch ex As Exception
                End Try
            Next
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub SetLinkWritesTheAppIntoTheIniAndTakesEffect_CancelFindsNothing()
        ' The ini's bytes are restored in Finally, and "others" is used to check that the write
        ' changes only the 診断群分類アプリケーション= line.
        Dim ini As String = Path.Combine(Dir, "BYOMEI-KUN.ini")
        Dim original() As Byte = File.ReadAllBytes(ini)
        Dim others() As String = File.ReadAllLines(ini).Where(Function(l) Not l.StartsWith("診断群分類アプリケーション=")).ToArray()
        Dim fukuro As String = Path.Combine(Dir, "fukuro-kun.exe")
        Dim settings As Configuration.ApplicationSettingsBase = ByomeiKunEx.My.MySettings.Default
        ' The current setting value is kept so Finally can put it back for the other tests.
        Dim installed As Object = settings("デフォルトふくろうくんインストール先")
        Try
            Run(Sub(f)
                    ' Not at the default place: the search starts and its cancel finds nothing. The
                    ' cancel is clicked as soon as the progress window is up, before any folder of
                    ' this machine is walked.
                    Using cancel As New Timer With {.Interval = 1}
                        ' This timer runs on the UI thread while Modal's dialog loop pumps, and
                        ' clicks Button1 of every open DialogProgress.
                        AddHandler cancel.Tick, Sub()
                                                    For Each p As DialogProgress In Application.OpenForms.OfType(Of DialogProgress)().ToArray()
                                                        p.Button1.PerformClick()
                                                    Next
                                                End Sub
                        cancel.Start()
                        ' The cancelled search must end in exactly one message box, the not-found
                        ' text.
                        Assert.Equal({ByomeiKunEx.My.Resources.Resources.ErrNotFoundDPCApp},
                                     Modal(Sub() f.診断群分類アプリケーション設定ToolStripMenuItem.PerformClick()))
                    End Using
                    ' A failed search leaves the ini byte for byte unchanged and g_fukuFlg off.
                    Assert.Equal(original, File.ReadAllBytes(ini))
                    Assert.False(g_fukuFlg)

                    ' At the default place: taken as it is, written into the ini and used at once.
                    settings("デフォルトふくろうくんインストール先") = fukuro
                    Dim messages As List(Of String) = Modal(Sub() f.診断群分類アプリケーション設定ToolStripMenuItem.PerformClick())
                    ' There is a single message, the success text followed by a new line and the
                    ' path.
                    Assert.Equal(ByomeiKunEx.My.Resources.Resources.SucApplyLink & vbNewLine & fukuro, messages.Single())
                    Dim lines() As String = File.ReadAllLines(ini)
                    Assert.Contains("診断群分類アプリケーション=" & fukuro, lines)
                    ' All other lines keep their order and content.
                    Assert.Equal(others, lines.Where(Function(l) Not l.StartsWith("診断群分類アプリケーション=")))
                    Assert.Equal(fukuro, g_ExeFile)
                    Assert.True(g_fukuFlg)
                End Sub)
        Finally
            settings("デフォルトふくろうくんインストール先") = installed
            File.WriteAllBytes(ini, original)
        End Try
    End Sub

    <Fact>
    Public Sub ButtonFukuroStartsTheDpcAppWithTheCode()
        Run(Sub(f)
                g_ExeFile = Path.Combine(Dir, "fukuro-kun.exe")
                ' With the flag off, selecting 胃腸炎 must leave ButtonFukuro disabled.
                g_fukuFlg = False
                Search(f, f.RadioSearchStdDisease, "胃腸炎")
                SelectRow(f.ListViewDiseaseResult, "胃腸炎")
                Assert.False(f.ButtonFukuro.Enabled)
                g_fukuFlg = True
                ' A different row is selected after the flag is turned on, so the button's state
                ' is set again with the flag on.
                SelectRow(f.ListViewDiseaseResult, "感染性胃腸炎")
                Assert.True(f.ButtonFukuro.Enabled)
                Dim code As String = Trim(f.TextBoxICDDetailICD10.Text)
                ' An empty code would make the process match below meaningless.
                Assert.NotEqual("", code)
                f.ButtonFukuro.PerformClick()
                ' The program must be started with its path and the ICD10 code as its last two
                ' arguments.
                Assert.NotNull(TakeProcess(g_ExeFile, code))
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateInfoStartsTheUpdateToolWithNameFolderAndTitle()
        Run(Sub(f)
                f.更新情報の確認ToolStripMenuItem.PerformClick()
                ' The last four arguments are the tool path, the program's exe name, its folder
                ' and the message box title.
                Assert.NotNull(TakeProcess(Path.Combine(Dir, "UpdateTool.exe"), "ByomeiKunEx.exe", Dir, m_msgbox_title))
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpAndSiteOpenTheHelpFileAndTheAddress()
        ' xdg-open, which the shell32 stand-in hands files and addresses to, records them here.
        Dim bin As String = Path.Combine(Path.GetTempPath(), "xdg-" & Guid.NewGuid().ToString("N"))
        Dim log As String = Path.Combine(bin, "opened")
        Directory.CreateDirectory(bin)
        ' Each call appends one line, "<working folder> <first argument>", to the log.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$PWD $1"" >> " & log & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Dim path0 As String = Environment.GetEnvironmentVariable("PATH")
        ' The script's folder is put first on PATH so it is found before any other xdg-open.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & path0)
        Try
            Run(Sub(f)
                    ' Both names must exist as files in the program folder.
                    Assert.True(File.Exists(Path.Combine(Dir, g_helpfile)) AndAlso File.Exists(Path.Combine(Dir, g_url)))
                    ' Started from another folder, both still open from the program's folder.
                    Environment.CurrentDirectory = bin
                    f.ヘルプToolStripMenuItem.PerformClick()
                    Assert.Equal({Dir & " " & g_helpfile}, ReadLog(log, 1))
                    f.標準病名マスタ作業班サイトToolStripMenuItem.PerformClick()
                    ' The second call adds the second log line.
                    Assert.Equal(Dir & " " & g_url, ReadLog(log, 2)(1))
                End Sub)
        Finally
            ' The working folder, PATH and temporary folder are restored even when an assertion
            ' fails.
            Environment.CurrentDirectory = Dir
            Environment.SetEnvironmentVariable("PATH", path0)
            Directory.Delete(bin, True)
        End Try
    End Sub

    Private Shared Function ReadLog(log As String, count As Integer) As String()
        ' Waits about ten seconds at most for count lines, then reads the log anyway. A log that
        ' never appeared throws there.
        For i As Integer = 1 To 100
            If File.Exists(log) AndAlso File.ReadAllLines(log).Length >= count Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return File.ReadAllLines(log)
    End Function

    <Fact>
    Public Sub VersionOpensAboutAndExitCloses()
        Run(Sub(f)
                Dim shown As Form = Nothing
                ' The handler records the About form and closes it, which lets Modal return.
                Modal(Sub() f.MenuItemAboutVersion.PerformClick(), Sub(about)
                                                                      shown = about
                                                                      about.Close()
                                                                  End Sub)
                Assert.IsType(Of ByomeikunEx_About)(shown)
                f.MenuItemExit.PerformClick()
                ' 終了 must hide the main form. Run still closes it afterwards.
                Assert.False(f.Visible)
            End Sub)
    End Sub

End Class
