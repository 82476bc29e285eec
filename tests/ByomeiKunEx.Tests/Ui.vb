Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ByomeiKunEx
Imports DispackExWrap

' The browser's forms share the module's globals (g_DBLib, g_Search*...), so the tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the browser's main form on its own STA thread against stubs/master converted into
''' "master" beside the shipped BYOMEI-KUN.ini and DispackEx.ini (its own NonStd.dat holds one
''' non-standard name), and answers modal windows from a WinForms timer.
''' </summary>
Public Module Ui

    Private ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory
    Private converted As Boolean

    Private Function Develop(src As String, dest As String) As Integer
        Directory.CreateDirectory(dest)
        Return New BasicAccessWrap().DevelopmentTool("DiseaseBasic.txt", "DiseaseSub.txt", "ModifierIndex.txt",
            "ModifierDetail.txt", "IndexTerm.txt", "Compound.txt", "SubstituteICD.txt", "ICDEntry.txt", "ICD5",
            "ICD2013Entry.txt", "ICD2013_5", "Variant.dat", "DisIndex.dat", "DisDetail.dat", "ModIndex.dat",
            "ModDetail.dat", "KeyIndex.dat", "Compound.dat", "SubstICD.dat", "ICDEntry.dat", "ICD5",
            "ICD2013Entry.dat", "ICD2013_5", "Variant.dat", src, dest, "TEST 2026.12")
    End Function

    ''' <summary>Converts rawmaster into master once; NonStd.dat is the DisDetail.dat of a one-name basic table.</summary>
    Public Sub EnsureMaster()
        If converted Then Return
        Dim master As String = Path.Combine(Dir, "master")
        If Directory.Exists(master) Then Directory.Delete(master, True)
        Assert(Develop(Path.Combine(Dir, "rawmaster"), master) = 0)
        Dim raw As String = Path.Combine(Path.GetTempPath(), "nonstd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(raw)
        For Each f As String In Directory.GetFiles(Path.Combine(Dir, "rawmaster"))
            File.Copy(f, Path.Combine(raw, Path.GetFileName(f)))
        Next
        For Each d As String In {"ICD5", "ICD2013_5"}
            Directory.CreateDirectory(Path.Combine(raw, d))
        Next
        File.WriteAllText(Path.Combine(raw, "DiseaseBasic.txt"), """0"",""90000001"",""感冒様症状"",""カンボウヨウショウジョウ"",""1"",""KZ01"",""J00"","""",""1"","""",""8839001"",""感冒様症状"","""",""1"",""20130601"","""",""0"",""0"",""J00"",""""" & vbCrLf)
        File.WriteAllText(Path.Combine(raw, "DiseaseSub.txt"), "")
        Assert(Develop(raw, Path.Combine(raw, "out")) = 0)
        File.Copy(Path.Combine(raw, "out", "DisDetail.dat"), Path.Combine(master, "NonStd.dat"), True)
        converted = True
    End Sub

    Private Sub Assert(ok As Boolean)
        If Not ok Then Throw New InvalidOperationException("master conversion failed")
    End Sub

    ''' <summary>
    ''' My.Application.Info of this thread describes ByomeiKunEx.exe, not the test host, so that the
    ''' program reads BYOMEI-KUN.ini from the test output folder as it does from its own folder.
    ''' </summary>
    Public Sub UseProgramFolder()
        Dim app As Object = ByomeiKunEx.My.MyProject.Application
        Dim info As FieldInfo = GetType(Microsoft.VisualBasic.ApplicationServices.ApplicationBase).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic) _
            .First(Function(fi) fi.FieldType Is GetType(Microsoft.VisualBasic.ApplicationServices.AssemblyInfo))
        info.SetValue(app, New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(GetType(ByomeiKunEx_Main).Assembly))
    End Sub

    ''' <summary>Shows a new main form on an STA thread, runs body and closes the form.</summary>
    Public Sub Run(body As Action(Of ByomeiKunEx_Main))
        EnsureMaster()
        Dim failure As Exception = Nothing
        Dim ui As New Thread(
            Sub()
                Try
                    UseProgramFolder()
                    Using form As New ByomeiKunEx_Main
                        Dim messages As List(Of String) = Modal(Sub() form.Show())
                        If messages.Count > 0 Then Throw New InvalidOperationException(messages(0))
                        Application.DoEvents()
                        body(form)
                        form.Close()
                    End Using
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ' A window left waiting for an answer fails the test instead of holding up the run.
        ui.IsBackground = True
        ui.Start()
        If Not ui.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("UI thread still running after 2 minutes")
        If failure IsNot Nothing Then Throw New Exception("UI thread failed", failure)
    End Sub

    ''' <summary>
    ''' Runs act while a timer answers each message box (its text is returned) and hands every
    ''' other modal form once to handler, through BeginInvoke so that the timer is not re-entered.
    ''' </summary>
    Public Function Modal(act As Action, Optional handler As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim handled As New List(Of Form)
        Dim failure As Exception = Nothing
        Dim answer As Action(Of Form) =
            Sub(f)
                Try
                    handler(f)
                Catch ex As Exception
                    failure = ex
                    f.Close()
                End Try
            End Sub
        Using timer As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                        If text IsNot Nothing Then
                            If f.DialogResult = DialogResult.None Then
                                messages.Add(CStr(text.GetValue(f)))
                                f.DialogResult = DialogResult.OK
                            End If
                        ElseIf f.Modal AndAlso handler IsNot Nothing AndAlso Not handled.Contains(f) Then
                            handled.Add(f)
                            f.BeginInvoke(answer, f)
                        End If
                    Next
                End Sub
            timer.Start()
            act()
        End Using
        If failure IsNot Nothing Then Throw New Exception("modal handler failed", failure)
        Return messages
    End Function

    ''' <summary>Calls a private member of the form (a handler, ReadBaseINF, CSVOut...).</summary>
    Public Function Priv(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    ''' <summary>Types the keyword, picks the search target and clicks 検索.</summary>
    Public Function Search(form As ByomeiKunEx_Main, target As RadioButton, keyword As String) As List(Of String)
        target.Checked = True
        form.TextBoxDiseaseKeyword.Text = keyword
        Return Modal(Sub() form.ButtonDiseaseSearch.PerformClick())
    End Function

    ''' <summary>Names in column 1 of a list, in display order.</summary>
    Public Function Names(lv As ListView, Optional column As Integer = 1) As String()
        Return lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(column).Text).ToArray()
    End Function

    ''' <summary>Selects the row whose column 1 is name, as a click on it does.</summary>
    Public Sub SelectRow(lv As ListView, name As String, Optional column As Integer = 1)
        Dim item As ListViewItem = lv.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(column).Text = name)
        lv.Focus()
        item.Focused = True
        item.Selected = True
        Application.DoEvents()
    End Sub
End Module
