' Builds a tray-menu form that changes the current user's Windows transparency setting and desktop
' behaviour through the registry, hidden command-prompt processes and user32 window calls. Each
' handler opens HKCU's 64-bit view afresh and flips the EnableTransparency value in the
' Personalize key by deleting it or writing 0, 1 or 2. On load the form runs a remove, write 0,
' pause, write 2 sequence, and a 10 ms timer repeats it once more. Restart from the tray icon
' re-enters that load sequence. Other items toggle the Run-key autostart entry, a desktop folder
' flag, and the taskbar's visibility.
Imports System.Diagnostics       'プロセス実行に必要。
Imports Microsoft.Win32          'レジストリ操作をするため必要。


Public Class Form1

    'タスクバーを表示・非表示にするための定数とグローバル変数
    Const SW_SHOW As Integer = 5
    Const SW_HIDE As Integer = 0
    ''' <summary>
    ''' Assumed taskbar state used only by the full-hide toggle; it starts True, so the first click
    ''' hides, and it is not re-read from the real window.
    ''' </summary>
    Dim m_bShow As Boolean = True


    ''' <summary>
    ''' Evaluated once when the form instance is constructed, so it holds the tray window handle
    ''' found at that moment.
    ''' </summary>
    Dim hwnd As IntPtr = FindWindow("Shell_TrayWnd", Nothing)
    'タスクバーのウィンドウハンドルを変数に取得。

    Public Declare Auto Function _
    ShowWindow Lib "USER32.DLL" (ByVal lpClassName As String,
    ByVal lpWindowName As String) As IntPtr
    '指定されたウィンドウの表示状態を設定。

    Public Declare Auto Function _
    ShowWindow Lib "USER32.DLL" (ByVal hWnd As IntPtr,
    ByVal nCmdShow As IntPtr) As Boolean
    '指定されたウィンドウの表示状態を設定。

    Public Declare Auto Function _
    FindWindow Lib "USER32.DLL" (<MarshalAs(UnmanagedType.LPTStr)> ByVal lpClassName As String,
    <MarshalAs(UnmanagedType.LPTStr)> ByVal lpWindowName As String) As IntPtr
    '指定されたクラス名・ウィンドウ名のウィンドウを検索。

    Public Declare Auto Function _
    ShowWindow Lib "USER32.DLL" (ByVal hWnd As IntPtr,
    ByVal nCmdShow As Integer) As Boolean
    '指定されたウィンドウの表示状態を設定。


    <STAThread()> _
    Public Shared Sub Main()
        ' Visual styles and the text-rendering default must be set before any form is created,
        ' which is why they precede Application.Run.
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New Form1())
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) _
        Handles 終了ToolStripMenuItem.Click

        Dim result As DialogResult
        ' A Yes/No box offers no Cancel, so exactly one of the two branches below always runs.
        result = MessageBox.Show("Windows標準の透明効果を有効にして終了しますか？",
                                 "終了オプション",
                                 MessageBoxButtons.YesNo,
                                 MessageBoxIcon.Question,
                                 MessageBoxDefaultButton.Button1)


        ' Yes leaves transparency on by writing 1; No removes the value instead, and both branches
        ' then tear down the tray icon and exit.
        If result = DialogResult.Yes Then
            'レジストリによる透過の有効。
            Dim breg As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)

            'レジストリサブキーの作成を行います。
            Dim key As RegistryKey = breg.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize")

            'レジストリサブキーに値を書き込みます
            key.SetValue("EnableTransparency", 1)

            '【注意】最後に必ず閉じる処理をいれないとWindowsの設定は書き換わりません！
            key.Close()

            '終了処理
            NotifyIcon1.Dispose()
            ' The tray icon is disposed before exiting so its icon does not linger in the
            ' notification area.
            Me.Dispose()
            Application.Exit()

        ElseIf result = DialogResult.No Then
            'レジストリによる透過の無効。
            Dim breg As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
            Dim preg As RegistryKey = breg.OpenSubKey( _
            "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize",
            True)

            'レジストリサブキーの削除を行います。
            preg.DeleteValue("EnableTransparency", False)

            '【注意】最後に必ず閉じる処理をいれないとWindowsの設定は書き換わりません！
            preg.Close()

            '終了処理
            NotifyIcon1.Dispose()
            Me.Dispose()
            Application.Exit()

        End If

    End Sub

    ''' <summary>
    ''' Removing the value here and writing 1 in the next handler are the only two states the menu
    ''' offers directly; deleting with False does not throw when the value is already absent.
    ''' </summary>
    Private Sub 不透明ToolStripMenuItem_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles 不透明ToolStripMenuItem.Click


        'レジストリによる透過の無効。
        Dim breg As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        Dim preg As RegistryKey = breg.OpenSubKey( _
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize",
        True)

        'レジストリサブキーの削除を行います。
        preg.DeleteValue("EnableTransparency", False)

        '【注意】最後に必ず閉じる処理をいれないとWindowsの設定は書き換わりません！
        preg.Close()


    End Sub

    Private Sub 半透明ToolStripMenuItem_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles 半透明ToolStripMenuItem.Click

        'レジストリによる透過の有効。
        Dim breg As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)

        'レジストリサブキーの作成を行います。
        Dim key As RegistryKey = _
        breg.CreateSubKey( _
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize")

        'レジストリサブキーに値を書き込みます
        key.SetValue("EnableTransparency", 1)

        '【注意】最後に必ず閉じる処理をいれないとWindowsの設定は書き換わりません！
        key.Close()

    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the about form closes, and the form is disposed explicitly because a
    ''' modally shown form is not disposed on close.
    ''' </summary>
    Private Sub バージョン情報ToolStripMenuItem_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles バージョン情報ToolStripMenuItem.Click

        'インスタンス作成
        Dim f As New Form2
        'フォームの表示
        f.ShowDialog(Me)
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Runs at every start, including after Application.Restart from the tray icon, so the sequence
    ''' below is replayed each time.
    ''' </summary>
    Private Sub Form1_Load(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        '【重要】
        'スタートアップで半透明OSに起動する際にコハメさせたいので追加要！
        '一般ユーザー向けにタスクバーを完全透明（OS起動時に一瞬タスクバーが透過無し状態になるのを防ぐ）

        '1.一旦「透明効果を無効」にする。
        Dim preg0 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        Dim rreg0 As RegistryKey, sreg0 As RegistryKey, reg0 As RegistryKey
        Dim proc As Process
        Dim psi As ProcessStartInfo
        ' Opening for write relies on the Personalize key already existing, because OpenSubKey
        ' returns Nothing for a missing key.
        Dim preg As RegistryKey = preg0.OpenSubKey( _
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize",
        True)

        'レジストリサブキーの削除を行います。
        preg.DeleteValue("EnableTransparency", False)

        '【注意】最後に必ず閉じる処理をいれないとWindowsの設定は書き換わりません！
        preg.Close()


        '2.敷居を高くする以下の命令が最も効果が高いらしいので追加

        'レジストリによる透過の無効。
        rreg0 = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        ' After the value is removed it is written back as 0, so the setting passes through both
        ' an absent and an explicit off state before being turned on.
        Dim rreg As RegistryKey = _
        rreg0.CreateSubKey( _
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize")

        'レジストリサブキーに値を書き込みます
        rreg.SetValue("EnableTransparency", 0)

        '【注意】最後に必ず閉じる処理をいれないとWindowsの設定は書き換わりません！
        rreg.Close()


        '3.タスク終了の処理
        'コマンドプロンプト起動の為のプロセス作成
        psi = New ProcessStartInfo

        'ウィンドウのファイル名(実行したいファイル)を指定
        psi.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
        'ウィンドウを表示しないようにする
        psi.CreateNoWindow = True
        'コマンドラインオプション(openはオプションなし)
        psi.Arguments = "/c"
        'コマンドプロンプトを非表示で開く
        psi.WindowStyle = ProcessWindowStyle.Hidden

        '4.プロセスの開始
        proc = Process.Start(psi)

        '5.終了を待機
        proc.WaitForExit()

        '6.終了
        proc.Close()

        'レジストリによる透過の有効。
        '7.今度は「透明効果を有効」にする。
        sreg0 = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        Dim sreg As RegistryKey = sreg0.CreateSubKey( _
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize")
        ' The final value is 2, not the 1 the semi-transparent menu writes, and Timer1_Tick ends
        ' on the same value.
        sreg.SetValue("EnableTransparency", 2)
        sreg.Close()

        ' With a 10 ms interval the tick fires soon after the form finishes loading and repeats
        ' the off/on sequence once, because the tick stops the timer.
        Timer1.Interval = 10
        Timer1.Start()

        'レジストリチェックしてチェックマークがついているかチェック
        reg0 = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        ' The Run key is opened read-only; if it is missing, s stays Nothing, the comparison fails
        ' and the item is left unchecked.
        Dim reg As Microsoft.Win32.RegistryKey = reg0.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", False)

        'レジストリの値を取得
        Dim s As String = Nothing
        If Not reg Is Nothing Then
            s = DirectCast(reg.GetValue( _
                Application.ProductName), String)
            reg.Close()
        End If

        '値があるか調べる
        If s = Application.ExecutablePath Then
            ' The item is checked only when the entry named after the product holds exactly this
            ' executable's path, matching what the autostart handler writes.
            Windows起動時に実行ToolStripMenuItem.Checked = True
        Else
            Windows起動時に実行ToolStripMenuItem.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' The same handler serves the icon double-click and the fully-transparent menu item: it
    ''' removes the value, then restarts so Form1_Load rewrites it.
    ''' </summary>
    Private Sub NotifyIcon1_DoubleClick(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) _
        Handles _
        NotifyIcon1.DoubleClick,
        完全透明ToolStripMenuItem.Click

        '完全透明コマンド
        Dim breg As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        Dim preg As RegistryKey
        preg = breg.OpenSubKey(
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize",
        True)

        'レジストリサブキーの削除を行います。
        preg.DeleteValue("EnableTransparency", False)

        '【注意】最後に必ず閉じる処理をいれないとWindowsの設定は書き換わりません！
        preg.Close()

        '再起動
        '初期化
        NotifyIcon1.Dispose()
        ' Restart starts a new instance that runs Form1_Load again; the icon was disposed first so
        ' two tray icons do not show at once.
        Application.Restart()

    End Sub

    ''' <summary>
    ''' Stopping first makes this a one-shot; the body replays the delete, write 0, write 2 order
    ''' used in Form1_Load, without the cmd pause.
    ''' </summary>
    Private Sub Timer1_Tick(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) _
        Handles Timer1.Tick

        'タイマー停止
        Timer1.Stop()

        '完全透明コマンド
        Dim breg As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        Dim creg0 As RegistryKey, reg0 As RegistryKey
        Dim preg As RegistryKey
        preg = breg.OpenSubKey(
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize",
        True)

        'レジストリサブキーの削除を行います。
        preg.DeleteValue("EnableTransparency", False)

        '【注意】最後に必ず閉じる処理をいれないとWindowsの設定は書き換わりません！
        preg.Close()

        'レジストリによる透過の無効。
        reg0 = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        Dim creg As RegistryKey
        Dim reg As RegistryKey
        reg = reg0.CreateSubKey(
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize")
        reg.SetValue("EnableTransparency", 0)
        reg.Close()

        'レジストリによる透過の有効。
        creg0 = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
        creg = creg0.CreateSubKey(
        "SOFTWARE\Microsoft\Windows\CurrentVersion\Themes\Personalize")
        creg.SetValue("EnableTransparency", 2)
        creg.Close()


    End Sub

    ''' <summary>
    ''' The check mark is flipped before the registry is written, so the new Checked value decides
    ''' whether the entry is added or removed.
    ''' </summary>
    Private Sub Windows起動時に実行ToolStripMenuItem_Click(
        ByVal sender As Object,
        ByVal e As EventArgs) _
        Handles Windows起動時に実行ToolStripMenuItem.Click

        'クリックされたメニューの取得
        Dim item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        'チェック状態の反転
        item.Checked = Not item.Checked

        If item.Checked = True Then
            Dim breg As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
            ' CreateSubKey opens the Run key or creates it, and SetValue overwrites any previous
            ' path stored under the same product name.
            Dim reg As Microsoft.Win32.RegistryKey = breg.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            reg.SetValue(Application.ProductName, Application.ExecutablePath)
            reg.Close()
        Else
            'カレントユーザー
            Dim breg As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.CurrentUser, RegistryView.Registry64)
            Dim reg As Microsoft.Win32.RegistryKey = breg.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)

            ' Passing False means a missing entry is ignored rather than raising an error.
            reg.DeleteValue(Application.ProductName, False)
            reg.Close()

        End If

    End Sub


    Private Sub デスクトップアイコンToolStripMenuItem_Click(
        sender As Object,
        e As EventArgs) _
        Handles デスクトップアイコンToolStripMenuItem.Click

        'アイコン非表示用プロセス作成
        Dim proca As Process
        Dim psia As ProcessStartInfo
        ' cmd echoes a one-line VBScript into %TEMP%\_.vbs and runs it with wscript; colons
        ' separate the VBScript statements, and ^& stops cmd from treating the & in &H00001000 as
        ' a command separator.
        psia = New ProcessStartInfo

        'ウィンドウのファイル名(実行したいファイル)を指定
        psia.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
        'ウィンドウを表示しないようにする
        psia.CreateNoWindow = True
        'コマンドラインオプション
        psia.Arguments = "/c echo set o=CreateObject(""Shell.Application"")" _
        & ":Set osw=o.Windows:Set oie=osw.Item:oie.Document.FolderFlags=" _
        & "CLng(oie.Document.FolderFlags) Xor ^&H00001000 > %TEMP%\_.vbs & " _
        & "wscript.exe %TEMP%\_.vbs"
        'コマンドプロンプトを非表示で開く
        psia.WindowStyle = ProcessWindowStyle.Hidden

        'プロセスの開始
        proca = Process.Start(psia)

        '終了を待機
        proca.WaitForExit()

        '終了
        proca.Close()
    End Sub

    Private Sub 完全非表示ToolStripMenuItem_Click(
        sender As Object,
        e As EventArgs) _
        Handles 完全非表示ToolStripMenuItem.Click
        Dim hTaskBar As IntPtr, hTaskBarStart As IntPtr
        hTaskBar = FindWindow("Shell_TrayWnd", Nothing)
        ' The start button is looked up as a separate top-level window by class Button and the
        ' caption スタート; it is hidden or shown together with the tray window.
        hTaskBarStart = FindWindow("Button", "スタート")
        If m_bShow = True Then
            '非表示にする
            ShowWindow(hTaskBar, SW_HIDE)
            ShowWindow(hTaskBarStart, SW_HIDE)
        Else
            '表示する
            ShowWindow(hTaskBar, SW_SHOW)
            ShowWindow(hTaskBarStart, SW_SHOW)
        End If
        ' The flag is flipped after the calls, so it records the state the windows were just put
        ' into.
        m_bShow = Not m_bShow
    End Sub
End Class
