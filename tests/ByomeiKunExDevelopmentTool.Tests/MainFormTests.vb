Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ByomeiKunEx_DevelopmentTool
Imports Xunit

' 展開開始 is clicked on the program's own default MainForm. A WinForms Timer, which ticks inside
' the modal loop of each MsgBox, records the text of the message box and answers it.
Public Class MainFormTests
    Implements IDisposable

    Private Const Question As String = "展開先フォルダに展開済みのファイルが存在します。削除してよろしいですか？"
    ''' <summary>
    ''' The confirmation text of the delete question. The timer compares each recorded box against
    ''' it so that onQuestion runs only for this box, and the tests expect it as a message.
    ''' </summary>
    Private Shared ReadOnly Master As String = FindMaster()
    ''' <summary>
    ''' These output files must all exist in the destination after a successful expansion. Their
    ''' names are listed here as the test expects them.
    ''' </summary>
    Private Shared ReadOnly DatFiles As String() = {"DisIndex.dat", "DisDetail.dat", "KeyIndex.dat", "SubstICD.dat", "ICDEntry.dat",
        "ICD2013Entry.dat", "ModIndex.dat", "ModDetail.dat", "Compound.dat", "Variant.dat"}

    Private Shared Function FindMaster() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks upward from the test binaries' folder, one parent per pass, until some ancestor
        ' contains stubs\master.
        Do Until Directory.Exists(Path.Combine(dir, "stubs", "master"))
            ' BaseDirectory ends with a separator, and GetDirectoryName of "a\b\" gives "a\b".
            ' Without the trim, the first pass would not move up.
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return Path.Combine(dir, "stubs", "master")
    End Function

    ''' <summary>
    ''' Every folder made by NewFolder. Each test gets its own instance, so Dispose removes only the
    ''' folders that test created.
    ''' </summary>
    Private ReadOnly folders As New List(Of String)

    Private Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "devtool-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        folders.Add(dir)
        Return dir
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Exists is checked first because a test may already have deleted one of its folders, as
        ' the "dest" case of LibraryFailureShowsItsMessage does.
        For Each dir As String In folders.Where(AddressOf Directory.Exists)
            Directory.Delete(dir, True)
        Next
    End Sub

    ''' <summary>
    ''' Copies files and then subfolders recursively. File.Copy without overwrite relies on dest
    ''' being new or empty.
    ''' </summary>
    Private Shared Sub CopyFolder(src As String, dest As String)
        Directory.CreateDirectory(dest)
        For Each f As String In Directory.GetFiles(src)
            File.Copy(f, Path.Combine(dest, Path.GetFileName(f)))
        Next
        For Each d As String In Directory.GetDirectories(src)
            CopyFolder(d, Path.Combine(dest, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>Clicks 展開開始 and returns the texts of the message boxes it showed.</summary>
    Private Shared Function Start(src As String, dest As String, version As String, answer As DialogResult, Optional onQuestion As Action = Nothing) As List(Of String)
        ' Filled on the UI thread and read only after Join, so no locking is needed.
        Dim messages As New List(Of String)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(
            Sub()
                Try
                    ' My.Forms is not public in the program's assembly, so it is reached through
                    ' reflection to get the same default MainForm the program itself starts with.
                    Dim forms As Object = GetType(MainForm).Assembly.GetType("ByomeiKunEx_DevelopmentTool.My.MyProject") _
                        .GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
                    Dim form As MainForm = CType(forms.GetType().GetProperty("MainForm").GetValue(forms), MainForm)
                    form.Show()
                    ' Controls are looked up by name in the form's top-level collection and filled
                    ' in as a user would type.
                    form.Controls("TextSelectFolder").Text = src
                    form.Controls("TextSelectOutputFolder").Text = dest
                    form.Controls("TextVersion").Text = version
                    ' A Windows Forms timer ticks on this thread's message loop, and MsgBox's
                    ' modal loop keeps pumping that loop, so ticks arrive while a box is open.
                    Using timer As New System.Windows.Forms.Timer With {.Interval = 200}
                        AddHandler timer.Tick,
                            Sub()
                                ' ToArray snapshots OpenForms because answering a box closes it
                                ' and changes the collection.
                                For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                    Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                    ' Only forms with a private msgbox_text field count as message
                                    ' boxes. A box already given a result may still be open at the
                                    ' next tick, 200 ms later, and is skipped so it is not
                                    ' recorded twice.
                                    If text Is Nothing OrElse box.DialogResult <> DialogResult.None Then Continue For
                                    messages.Add(CStr(text.GetValue(box)))
                                    ' onQuestion runs before the answer, so a test can change the
                                    ' disk while the question is still open.
                                    If messages.Last() = Question AndAlso onQuestion IsNot Nothing Then onQuestion()
                                    ' Setting DialogResult on a modal form ends its modal loop,
                                    ' and the program's code continues with this answer.
                                    box.DialogResult = answer
                                Next
                            End Sub
                        timer.Start()
                        ' PerformClick runs the click handler synchronously, so it returns only
                        ' after every box it showed has been answered.
                        CType(form.Controls("ButtonStart"), Button).PerformClick()
                    End Using
                    form.Close()
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub)
        ' Windows Forms needs a single-threaded apartment, so the form runs on its own STA thread
        ' rather than the test runner's.
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        ' An exception on the UI thread is stored and rethrown here, wrapped, so it fails the test
        ' on the test's thread.
        If failure IsNot Nothing Then Throw New Exception("UI thread failed", failure)
        Return messages
    End Function

    <Fact>
    Public Sub StartConvertsMasterIntoEmptyFolder()
        Dim dest As String = NewFolder()
        Dim messages As List(Of String) = Start(Master, dest, "テスト版 1.0", DialogResult.OK)

        Assert.Single(messages)
        ' The expected text contains a full-width space after vbNewLine, and only its start is
        ' checked.
        Assert.StartsWith("展開が終了しました" & vbNewLine & "　開始：", messages(0))
        For Each name As String In DatFiles
            Assert.True(File.Exists(Path.Combine(dest, name)), name)
        Next
        ' Besides the flat .dat files, the expansion fills both of these subfolders.
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(dest, "ICD5")))
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(dest, "ICD2013_5")))
    End Sub

    <Fact>
    Public Sub ChecksStopWithTheirMessage()
        Dim dest As String = NewFolder()
        Dim empty As String = NewFolder()
        ' Each row holds the source, destination, version and the single message expected. 101
        ' repeated "1" characters is one more than the version limit. empty & "x" and dest & "x"
        ' name folders that do not exist.
        Dim cases As String()() = {
            New String() {"", dest, "1", "展開元フォルダを選択してください"},
            New String() {Master, "", "1", "展開先フォルダを選択してください"},
            New String() {Master, dest, "", "バージョンを入力してください"},
            New String() {Master, dest, New String("1"c, 101), "バージョンは100文字以内で入力してください"},
            New String() {empty & "x", dest, "1", "APP500001" & vbCrLf & "展開元フォルダが見つかりません"},
            New String() {empty, dest, "1", """" & empty & "\DiseaseBasic.txt""が見つかりません"},
            New String() {Master, dest & "x", "1", "APP500002" & vbCrLf & "展開先フォルダが見つかりません"}}
        For Each c As String() In cases
            Assert.Equal({c(3)}, Start(c(0), c(1), c(2), DialogResult.OK))
        Next
        ' None of the rejected starts wrote anything into the destination.
        Assert.Empty(Directory.GetFileSystemEntries(dest))
    End Sub

    <Fact>
    Public Sub ExistingOutputIsKeptOnNoAndDeletedOnYes()
        Dim dest As String = NewFolder()
        ' A single leftover file in the destination is enough to make the delete question appear.
        File.WriteAllText(Path.Combine(dest, "ModIndex.dat"), "old")
        Assert.Equal({Question}, Start(Master, dest, "1", DialogResult.No))
        Assert.Equal("old", File.ReadAllText(Path.Combine(dest, "ModIndex.dat")))

        ' The second run finds the whole output of the first one.
        For Each version As String In {"1", "2"}
            ' On the first pass stale.html does not exist yet. On the second pass it was written
            ' by the first run, so its absence proves that Yes also clears subfolders.
            Dim messages As List(Of String) = Start(Master, dest, version, DialogResult.Yes)
            Assert.Equal(Question, messages(0))
            Assert.StartsWith("展開が終了しました", messages(1))
            Assert.NotEqual("old", File.ReadAllText(Path.Combine(dest, "ModIndex.dat")))
            Assert.False(File.Exists(Path.Combine(dest, "ICD5", "stale.html")))
            File.WriteAllText(Path.Combine(dest, "ICD5", "stale.html"), "old")
        Next
    End Sub

    ' Each start shows the folders saved last time; 記憶して終了 saves the typed ones, 終了 does not.
    <Fact>
    Public Sub SaveQuitKeepsFoldersForTheNextStartAndQuitDoesNot()
        Dim failure As Exception = Nothing
        ' The random id makes the typed folder texts unique, so values saved by earlier runs
        ' cannot match them.
        Dim id As String = Guid.NewGuid().ToString("N")
        Dim ui As New Thread(
            Sub()
                Try
                    Dim forms As Object = GetType(MainForm).Assembly.GetType("ByomeiKunEx_DevelopmentTool.My.MyProject") _
                        .GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
                    Dim run As Func(Of String, String()) =
                        Function(button As String)
                            ' Each call gets a fresh default instance, because the previous one
                            ' was disposed by its quit button.
                            Dim form As Form = CType(forms.GetType().GetProperty("MainForm").GetValue(forms), Form)
                            form.Show()
                            Assert.Contains(" Ver.", form.Text)
                            Assert.Equal("展開元フォルダを選択してください", form.Controls("LabelSelectFolder").Text)
                            ' Captures what the form loaded at startup before overwriting it,
                            ' which shows what the previous run saved.
                            Dim shown As String() = {form.Controls("TextSelectFolder").Text, form.Controls("TextSelectOutputFolder").Text}
                            form.Controls("TextSelectFolder").Text = button & id & "src"
                            form.Controls("TextSelectOutputFolder").Text = button & id & "dest"
                            CType(form.Controls(button), Button).PerformClick()
                            ' Both buttons close the form, and a closed, non-modal form is
                            ' disposed.
                            Assert.True(form.IsDisposed)
                            Return shown
                        End Function
                    ' The first result is ignored because it depends on whatever earlier runs
                    ' saved.
                    run("ButtonSaveQuit")
                    Assert.Equal({"ButtonSaveQuit" & id & "src", "ButtonSaveQuit" & id & "dest"}, run("ButtonQuit"))
                    ' This run must still show the texts saved two runs ago, because 終了 in the run
                    ' before did not save its own texts.
                    Assert.Equal({"ButtonSaveQuit" & id & "src", "ButtonSaveQuit" & id & "dest"}, run("ButtonSaveQuit"))
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        If failure IsNot Nothing Then Throw New Exception("UI thread failed", failure)
    End Sub

    ' The program checks the folders and files itself before the library does, so the library's
    ' codes come back only when a folder or file vanishes while the delete question is open. The
    ' 2013 entry file is checked by neither, and its absence fails the conversion itself (E1).
    <Theory>
    <InlineData("src", "500001" & vbCrLf & "展開元フォルダが存在しません")>
    <InlineData("dest", "500002" & vbCrLf & "展開先フォルダが存在しません")>
    <InlineData("ModifierIndex.txt", "500003" & vbCrLf & "展開元ファイルが存在しません")>
    <InlineData("ICD2013Entry.txt", "展開処理でエラーが発生しました" & vbCrLf & "1")>
    Public Sub LibraryFailureShowsItsMessage(vanishing As String, expected As String)
        ' The stub master is copied into a fresh folder so that deleting files or folders cannot
        ' damage the shared copy.
        Dim src As String = Path.Combine(NewFolder(), "master")
        CopyFolder(Master, src)
        Dim dest As String = NewFolder()
        ' Makes the delete question appear, which is the only point where onQuestion can make
        ' something vanish.
        File.WriteAllText(Path.Combine(dest, "ModIndex.dat"), "old")
        Dim messages As List(Of String) = Start(src, dest, "1", DialogResult.Yes,
            Sub()
                If vanishing = "src" Then Directory.Delete(src, True)
                If vanishing = "dest" Then Directory.Delete(dest, True)
                If vanishing.EndsWith(".txt") Then File.Delete(Path.Combine(src, vanishing))
            End Sub)
        ' Exactly two boxes appear: the question, answered Yes, and then the failure message.
        Assert.Equal({Question, expected}, messages)
    End Sub

End Class
