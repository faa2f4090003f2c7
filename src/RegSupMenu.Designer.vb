<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegSupMenu
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegSupMenu))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuFile0 = New System.Windows.Forms.MenuItem
        Me.MenuFile1 = New System.Windows.Forms.MenuItem
        Me.MenuFile2 = New System.Windows.Forms.MenuItem
        Me.MenuMod0 = New System.Windows.Forms.MenuItem
        Me.MenuMod1 = New System.Windows.Forms.MenuItem
        Me.MenuMod2 = New System.Windows.Forms.MenuItem
        Me.MenuMod3 = New System.Windows.Forms.MenuItem
        Me.MenuFile3 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.UseFileA = New System.Windows.Forms.MenuItem
        Me.UseFileA1 = New System.Windows.Forms.MenuItem
        Me.UseFileA2 = New System.Windows.Forms.MenuItem
        Me.UseFileA3 = New System.Windows.Forms.MenuItem
        Me.UseFileA4 = New System.Windows.Forms.MenuItem
        Me.UseFileA5 = New System.Windows.Forms.MenuItem
        Me.UseFileA6 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuRegType0 = New System.Windows.Forms.MenuItem
        Me.MenuRegType1 = New System.Windows.Forms.MenuItem
        Me.MenuOpt = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuGData0 = New System.Windows.Forms.MenuItem
        Me.MenuGData1 = New System.Windows.Forms.MenuItem
        Me.MenuEnd = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem11, Me.MenuOpt, Me.MenuItem16, Me.MenuEnd})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile0, Me.MenuFile1, Me.MenuFile2, Me.MenuFile3, Me.MenuItem2, Me.UseFileA})
        Me.MenuItem1.Text = "データ　"
        '
        'MenuFile0
        '
        Me.MenuFile0.Index = 0
        Me.MenuFile0.Text = "ファイル読み込み"
        '
        'MenuFile1
        '
        Me.MenuFile1.Index = 1
        Me.MenuFile1.Text = "データ入力・修正"
        '
        'MenuFile2
        '
        Me.MenuFile2.Index = 2
        Me.MenuFile2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuMod0, Me.MenuMod1, Me.MenuMod2, Me.MenuMod3})
        Me.MenuFile2.Text = "変数操作"
        '
        'MenuMod0
        '
        Me.MenuMod0.Index = 0
        Me.MenuMod0.Text = "変数の削除"
        '
        'MenuMod1
        '
        Me.MenuMod1.Index = 1
        Me.MenuMod1.Text = "変数の入れ替え"
        '
        'MenuMod2
        '
        Me.MenuMod2.Index = 2
        Me.MenuMod2.Text = "変数に定数乗算"
        '
        'MenuMod3
        '
        Me.MenuMod3.Index = 3
        Me.MenuMod3.Text = "変数の原点変更"
        '
        'MenuFile3
        '
        Me.MenuFile3.Index = 3
        Me.MenuFile3.Text = "ファイルへ保存"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3})
        Me.MenuItem2.Text = "オプション"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.Text = "バックアップファイル作成"
        '
        'UseFileA
        '
        Me.UseFileA.Index = 5
        Me.UseFileA.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.UseFileA1, Me.UseFileA2, Me.UseFileA3, Me.UseFileA4, Me.UseFileA5, Me.UseFileA6})
        Me.UseFileA.Text = "最近使用したファイル"
        '
        'UseFileA1
        '
        Me.UseFileA1.Index = 0
        Me.UseFileA1.Text = "UseFileA1"
        '
        'UseFileA2
        '
        Me.UseFileA2.Index = 1
        Me.UseFileA2.Text = "UseFileA2"
        '
        'UseFileA3
        '
        Me.UseFileA3.Index = 2
        Me.UseFileA3.Text = "UseFileA3"
        '
        'UseFileA4
        '
        Me.UseFileA4.Index = 3
        Me.UseFileA4.Text = "UseFileA4"
        '
        'UseFileA5
        '
        Me.UseFileA5.Index = 4
        Me.UseFileA5.Text = "UseFileA5"
        '
        'UseFileA6
        '
        Me.UseFileA6.Index = 5
        Me.UseFileA6.Text = "UseFileA6"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuRegType0, Me.MenuRegType1})
        Me.MenuItem11.Text = "重回帰計算　"
        '
        'MenuRegType0
        '
        Me.MenuRegType0.Index = 0
        Me.MenuRegType0.Text = "加算回帰式"
        '
        'MenuRegType1
        '
        Me.MenuRegType1.Index = 1
        Me.MenuRegType1.Text = "乗算回帰式"
        '
        'MenuOpt
        '
        Me.MenuOpt.Index = 2
        Me.MenuOpt.Text = "最適化計算　"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuGData0, Me.MenuGData1})
        Me.MenuItem16.Text = "グラフデータ　"
        '
        'MenuGData0
        '
        Me.MenuGData0.Index = 0
        Me.MenuGData0.Text = "XYグラフ用"
        '
        'MenuGData1
        '
        Me.MenuGData1.Index = 1
        Me.MenuGData1.Text = "等高線図用"
        '
        'MenuEnd
        '
        Me.MenuEnd.Index = 4
        Me.MenuEnd.Text = "終了"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(22, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 128)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(70, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 32)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "高精度重回帰分析"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(87, 325)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "説明書（PDFファイル）を参照"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(465, 325)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Copyright 2000～  braberio"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(314, 45)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 260)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'RegSupMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(654, 350)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Menu = Me.MainMenu1
        Me.Name = "RegSupMenu"
        Me.Text = "RegSupMenu"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuFile0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFile1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFile2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuMod0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuMod1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuMod2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuMod3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFile3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRegType0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRegType1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOpt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuGData0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuGData1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuEnd As System.Windows.Forms.MenuItem
    Friend WithEvents UseFileA As System.Windows.Forms.MenuItem
    Friend WithEvents UseFileA1 As System.Windows.Forms.MenuItem
    Friend WithEvents UseFileA2 As System.Windows.Forms.MenuItem
    Friend WithEvents UseFileA3 As System.Windows.Forms.MenuItem
    Friend WithEvents UseFileA4 As System.Windows.Forms.MenuItem
    Friend WithEvents UseFileA5 As System.Windows.Forms.MenuItem
    Friend WithEvents UseFileA6 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
