''' <summary>
''' Each test starts Form1 as Main does and works its tray menu, reading back what the jobs left
''' in Mono's registry (under the fresh HOME that test.sh sets) and in the stand-ins.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Holds EnableTransparency, which the tests expect the menu jobs to set to 2 on start, to 1
    ''' for 半透明 and for a Yes at exit, and to delete for 不透明 and for a No at exit.
    ''' </summary>
    Const Personalize As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize"
    ''' <summary>
    ''' Form1's Run value is named by ProductName. Whether it equals the executable path decides the
    ''' check on Windows起動時に実行ToolStripMenuItem.
    ''' </summary>
    Const Run As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ' Form1's Application.ProductName: under the test runner, which has no entry assembly, Mono
    ' takes it from the calling assembly.
    Shared ReadOnly ProductName As String = GetType(Form1).Assembly.GetCustomAttribute(Of AssemblyProductAttribute)().Product

    Declare Function IsWindowVisible Lib "USER32.DLL" (ByVal hWnd As IntPtr) As Boolean

    Private form As Form1

    ''' <summary>Shows Form1, so that Load runs, and waits for Timer1's one pass.</summary>
    Private Function Start() As Form1
        form = New Form1()
        form.Show()
        ' Load must have enabled Timer1. The loop then pumps messages so Tick can run, and takes
        ' Timer1 switching itself off as the end of its pass.
        Assert.True(form.Timer1.Enabled)
        ' The ten-second deadline keeps a stuck Tick from hanging the run, and the assertion below
        ' then fails instead.
        Dim deadline As Date = Now.AddSeconds(10)
        While form.Timer1.Enabled AndAlso Now < deadline
            Application.DoEvents()
        End While
        Assert.False(form.Timer1.Enabled)
        Return form
    End Function

    Private Shared Function Value(key As String, name As String) As Object
        ' The key must already exist. GetValue gives Nothing for an absent value, which is what
        ' the Assert.Null checks read.
        Using opened As RegistryKey = Registry.CurrentUser.OpenSubKey(key)
            Return opened.GetValue(name)
        End Using
    End Function

    Private Shared Function Transparency() As Object
        Return Value(Personalize, "EnableTransparency")
    End Function

    ''' <summary>Sets the Run value that names the program, or deletes it for Nothing.</summary>
    Private Shared Sub SetRunValue(path As String)
        ' The key is opened writable because SetValue and DeleteValue need write access.
        Using opened As RegistryKey = Registry.CurrentUser.OpenSubKey(Run, True)
            If path Is Nothing Then
                ' False keeps DeleteValue quiet when the value is already absent.
                opened.DeleteValue(ProductName, False)
            Else
                opened.SetValue(ProductName, path)
            End If
        End Using
    End Sub

    ''' <summary>Calls answer with the first form that opens modally over the running code.</summary>
    Private Shared Sub WhenShown(Of T As Form)(answer As Action(Of T))
        ' This Timer ticks on the UI thread, so it keeps firing inside the modal loop while the
        ' calling PerformClick is still blocked.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' Modal leaves out Form1 itself, which Show opened without a modal loop.
                Dim shown As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Modal)
                If shown IsNot Nothing Then
                    ' Disposing first stops further ticks, so answer runs once.
                    timer.Dispose()
                    answer(shown)
                End If
            End Sub
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then
            form.NotifyIcon1.Dispose()
            form.Dispose()
        End If
    End Sub

    <Fact>
    Public Sub StartWritesTwoAndChecksTheRunItemByTheRunValue()
        ' This is the path the item's click writes (see the run-at-login test), so Load should
        ' start with the item checked.
        SetRunValue(Application.ExecutablePath)
        Start()
        Assert.Equal(2, Transparency())
        Assert.True(form.Windows起動時に実行ToolStripMenuItem.Checked)
        ' Disposing here lets a second Form1 load against the changed Run value.
        Dispose()

        ' A different path leaves the item unchecked, so Load compares the value with the path
        ' rather than testing only that it exists.
        SetRunValue("elsewhere.exe")
        Assert.False(Start().Windows起動時に実行ToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub RunAtLoginWritesThenDeletesTheRunValue()
        ' Clearing the value makes the item start unchecked, so the first click is the one that
        ' writes.
        SetRunValue(Nothing)
        Dim item As ToolStripMenuItem = Start().Windows起動時に実行ToolStripMenuItem
        item.PerformClick()
        Assert.True(item.Checked)
        Assert.Equal(Application.ExecutablePath, Value(Run, ProductName))
        item.PerformClick()
        Assert.False(item.Checked)
        Assert.Null(Value(Run, ProductName))
    End Sub

    <Fact>
    Public Sub DesktopIconsWritesTheScriptIntoTheTempFolder()
        Dim script As String = IO.Path.Combine(Environment.GetEnvironmentVariable("TEMP"), "_.vbs")
        ' Deleting the script first means only this click can make the Contains check pass.
        IO.File.Delete(script)
        Start().デスクトップアイコンToolStripMenuItem.PerformClick()
        Assert.Contains("FolderFlags=CLng(oie.Document.FolderFlags) Xor &H00001000", IO.File.ReadAllText(script))
    End Sub

    <Fact>
    Public Sub HideTaskbarHidesThenShowsTheTaskbarAndStartButton()
        Dim taskbar As IntPtr = Form1.FindWindow("Shell_TrayWnd", Nothing)
        Dim startButton As IntPtr = Form1.FindWindow("Button", "スタート")
        Start().完全非表示ToolStripMenuItem.PerformClick()
        Assert.False(IsWindowVisible(taskbar))
        Assert.False(IsWindowVisible(startButton))
        ' A second click must make both windows visible again, so the item toggles.
        form.完全非表示ToolStripMenuItem.PerformClick()
        Assert.True(IsWindowVisible(taskbar))
        Assert.True(IsWindowVisible(startButton))
    End Sub

    <Fact>
    Public Sub HalfTransparentWritesOne()
        Start().半透明ToolStripMenuItem.PerformClick()
        Assert.Equal(1, Transparency())
    End Sub

    <Fact>
    Public Sub OpaqueDeletesTheValue()
        Start().不透明ToolStripMenuItem.PerformClick()
        Assert.Null(Transparency())
    End Sub

    <Fact>
    Public Sub VersionInformationOpensForm2OverForm1UntilClosed()
        Dim owner As Form = Nothing
        Start()
        ' The handler is set up before the click, because PerformClick blocks until Form2 closes.
        ' It records the owner, then presses OK to end the modal loop.
        WhenShown(Of Form2)(Sub(shown)
                                owner = shown.Owner
                                shown.OKButton.PerformClick()
                            End Sub)
        form.バージョン情報ToolStripMenuItem.PerformClick()
        Assert.Same(form, owner)
        Assert.Empty(Application.OpenForms.OfType(Of Form2))
    End Sub

    ''' <summary>
    ''' Yes should leave 1 and No should remove the value, which reads back as Nothing.
    ''' </summary>
    <Theory>
    <InlineData(DialogResult.Yes, 1)>
    <InlineData(DialogResult.No, Nothing)>
    Public Sub ExitAsksThenWritesOrDeletesTheValueAndEnds(answer As DialogResult, expected As Object)
        Start()
        ' Setting DialogResult closes whichever modal form appears first and hands the answer back
        ' to the exit code.
        WhenShown(Of Form)(Sub(question) question.DialogResult = answer)
        form.終了ToolStripMenuItem.PerformClick()
        Assert.Equal(expected, Transparency())
        ' Either answer ends the program, so the form is disposed in both cases.
        Assert.True(form.IsDisposed)
    End Sub
End Class
