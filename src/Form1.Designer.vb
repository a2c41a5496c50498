<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Windows起動時に実行ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.デスクトップアイコンToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.完全非表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.完全透明ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.半透明ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.不透明ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.バージョン情報ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 45)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "製品名：タスクバー完全透過" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "バージョン：3.0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "種別：フリーウェア"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "タスクバー完全透過"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Windows起動時に実行ToolStripMenuItem, Me.ToolStripMenuItem2, Me.デスクトップアイコンToolStripMenuItem, Me.ToolStripMenuItem4, Me.完全非表示ToolStripMenuItem, Me.完全透明ToolStripMenuItem, Me.半透明ToolStripMenuItem, Me.不透明ToolStripMenuItem, Me.ToolStripMenuItem1, Me.バージョン情報ToolStripMenuItem, Me.終了ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(282, 236)
        '
        'Windows起動時に実行ToolStripMenuItem
        '
        Me.Windows起動時に実行ToolStripMenuItem.Name = "Windows起動時に実行ToolStripMenuItem"
        Me.Windows起動時に実行ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.Windows起動時に実行ToolStripMenuItem.ShowShortcutKeys = False
        Me.Windows起動時に実行ToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.Windows起動時に実行ToolStripMenuItem.Text = "Windows起動時に実行 (&S)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(278, 6)
        '
        'デスクトップアイコンToolStripMenuItem
        '
        Me.デスクトップアイコンToolStripMenuItem.Name = "デスクトップアイコンToolStripMenuItem"
        Me.デスクトップアイコンToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.デスクトップアイコンToolStripMenuItem.ShowShortcutKeys = False
        Me.デスクトップアイコンToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.デスクトップアイコンToolStripMenuItem.Text = "デスクトップ アイコン非表示/表示 (&I)"
        Me.デスクトップアイコンToolStripMenuItem.ToolTipText = "デスクトップ アイコンの非表示と表示を切り替えます。"
        '
        '完全非表示ToolStripMenuItem
        '
        Me.完全非表示ToolStripMenuItem.Name = "完全非表示ToolStripMenuItem"
        Me.完全非表示ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.完全非表示ToolStripMenuItem.ShowShortcutKeys = False
        Me.完全非表示ToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.完全非表示ToolStripMenuItem.Text = "完全非表示 【注意】 (&D)"
        Me.完全非表示ToolStripMenuItem.ToolTipText = "タスクバーを完全非表示にします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【注意】再表示には再起動が必要です！"
        '
        '完全透明ToolStripMenuItem
        '
        Me.完全透明ToolStripMenuItem.Name = "完全透明ToolStripMenuItem"
        Me.完全透明ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.完全透明ToolStripMenuItem.ShowShortcutKeys = False
        Me.完全透明ToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.完全透明ToolStripMenuItem.Text = "完全透明 (&R)"
        Me.完全透明ToolStripMenuItem.ToolTipText = "タスクバーを完全透過します。"
        '
        '半透明ToolStripMenuItem
        '
        Me.半透明ToolStripMenuItem.Name = "半透明ToolStripMenuItem"
        Me.半透明ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.半透明ToolStripMenuItem.ShowShortcutKeys = False
        Me.半透明ToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.半透明ToolStripMenuItem.Text = "半透明 (&H)"
        Me.半透明ToolStripMenuItem.ToolTipText = "Windows標準の透明効果「ON」の状態" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【注意】設定は保存されません。"
        '
        '不透明ToolStripMenuItem
        '
        Me.不透明ToolStripMenuItem.Name = "不透明ToolStripMenuItem"
        Me.不透明ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.不透明ToolStripMenuItem.ShowShortcutKeys = False
        Me.不透明ToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.不透明ToolStripMenuItem.Text = "不透明 (&F)"
        Me.不透明ToolStripMenuItem.ToolTipText = "Windows標準の透明効果「OFF」の状態" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【注意】設定は保存されません。"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(278, 6)
        '
        'バージョン情報ToolStripMenuItem
        '
        Me.バージョン情報ToolStripMenuItem.Name = "バージョン情報ToolStripMenuItem"
        Me.バージョン情報ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.バージョン情報ToolStripMenuItem.ShowShortcutKeys = False
        Me.バージョン情報ToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.バージョン情報ToolStripMenuItem.Text = "バージョン情報 (&A)"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.終了ToolStripMenuItem.ShowShortcutKeys = False
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(281, 24)
        Me.終了ToolStripMenuItem.Text = "終了 (&X)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(278, 6)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(210, 83)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "タスクバー完全透過"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 完全透明ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バージョン情報ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 半透明ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 不透明ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Windows起動時に実行ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents デスクトップアイコンToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 完全非表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator

End Class
