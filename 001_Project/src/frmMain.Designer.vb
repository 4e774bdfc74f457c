Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageProgram As System.Windows.Forms.TabPage
    Friend WithEvents ImgTool As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Img16 As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPageInfo As System.Windows.Forms.TabPage
    Friend WithEvents LinkUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPageEx As System.Windows.Forms.TabPage
    Friend WithEvents ListViewEx As System.Windows.Forms.ListView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LabelExDir As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LinkRun As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkMove As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkDelete As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkRename As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkMakeDir As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkNewFolder As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkUpperFolder As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkRefreshEx As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkViewOpt As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkTutrial2D As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkClose As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkHistory As System.Windows.Forms.LinkLabel
    Friend WithEvents Link2D As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkFem As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkBld As System.Windows.Forms.LinkLabel
    Friend WithEvents Link3D As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkHenshin As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkGosei As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkTutrial3D As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkTutrialFem As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkTutrialBld As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkManual As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelVerGosei As System.Windows.Forms.Label
    Friend WithEvents LabelVerHenshin As System.Windows.Forms.Label
    Friend WithEvents LabelVerPlate As System.Windows.Forms.Label
    Friend WithEvents LabelVerBld As System.Windows.Forms.Label
    Friend WithEvents LabelVer3D As System.Windows.Forms.Label
    Friend WithEvents LabelVer2D As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkUserPath As System.Windows.Forms.LinkLabel
    Friend WithEvents txtUserPath As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LinkCompress As System.Windows.Forms.LinkLabel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageProgram = New System.Windows.Forms.TabPage()
        Me.LinkGosei = New System.Windows.Forms.LinkLabel()
        Me.ImgTool = New System.Windows.Forms.ImageList(Me.components)
        Me.LinkHenshin = New System.Windows.Forms.LinkLabel()
        Me.LinkFem = New System.Windows.Forms.LinkLabel()
        Me.LinkBld = New System.Windows.Forms.LinkLabel()
        Me.Link3D = New System.Windows.Forms.LinkLabel()
        Me.Link2D = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LinkTutrialFem = New System.Windows.Forms.LinkLabel()
        Me.LinkTutrialBld = New System.Windows.Forms.LinkLabel()
        Me.LinkTutrial3D = New System.Windows.Forms.LinkLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LinkTutrial2D = New System.Windows.Forms.LinkLabel()
        Me.TabPageEx = New System.Windows.Forms.TabPage()
        Me.LinkRefreshEx = New System.Windows.Forms.LinkLabel()
        Me.LinkViewOpt = New System.Windows.Forms.LinkLabel()
        Me.LinkUpperFolder = New System.Windows.Forms.LinkLabel()
        Me.LinkNewFolder = New System.Windows.Forms.LinkLabel()
        Me.LabelExDir = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ListViewEx = New System.Windows.Forms.ListView()
        Me.Img16 = New System.Windows.Forms.ImageList(Me.components)
        Me.LinkRun = New System.Windows.Forms.LinkLabel()
        Me.LinkMakeDir = New System.Windows.Forms.LinkLabel()
        Me.LinkDelete = New System.Windows.Forms.LinkLabel()
        Me.LinkMove = New System.Windows.Forms.LinkLabel()
        Me.LinkCopy = New System.Windows.Forms.LinkLabel()
        Me.LinkRename = New System.Windows.Forms.LinkLabel()
        Me.TabPageInfo = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LinkUserPath = New System.Windows.Forms.LinkLabel()
        Me.txtUserPath = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LabelVerGosei = New System.Windows.Forms.Label()
        Me.LabelVerHenshin = New System.Windows.Forms.Label()
        Me.LabelVerPlate = New System.Windows.Forms.Label()
        Me.LabelVerBld = New System.Windows.Forms.Label()
        Me.LabelVer3D = New System.Windows.Forms.Label()
        Me.LabelVer2D = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkManual = New System.Windows.Forms.LinkLabel()
        Me.LinkInfo = New System.Windows.Forms.LinkLabel()
        Me.LinkHistory = New System.Windows.Forms.LinkLabel()
        Me.LinkUpdate = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.LinkHelp = New System.Windows.Forms.LinkLabel()
        Me.LinkClose = New System.Windows.Forms.LinkLabel()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.LinkCompress = New System.Windows.Forms.LinkLabel()
        Me.TabControl1.SuspendLayout()
        Me.TabPageProgram.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPageEx.SuspendLayout()
        Me.TabPageInfo.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageProgram)
        Me.TabControl1.Controls.Add(Me.TabPageEx)
        Me.TabControl1.Controls.Add(Me.TabPageInfo)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(580, 304)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageProgram
        '
        Me.TabPageProgram.BackColor = System.Drawing.Color.Transparent
        Me.TabPageProgram.Controls.Add(Me.LinkGosei)
        Me.TabPageProgram.Controls.Add(Me.LinkHenshin)
        Me.TabPageProgram.Controls.Add(Me.LinkFem)
        Me.TabPageProgram.Controls.Add(Me.LinkBld)
        Me.TabPageProgram.Controls.Add(Me.Link3D)
        Me.TabPageProgram.Controls.Add(Me.Link2D)
        Me.TabPageProgram.Controls.Add(Me.GroupBox1)
        Me.TabPageProgram.Location = New System.Drawing.Point(4, 21)
        Me.TabPageProgram.Name = "TabPageProgram"
        Me.TabPageProgram.Size = New System.Drawing.Size(572, 279)
        Me.TabPageProgram.TabIndex = 0
        Me.TabPageProgram.Text = "プログラムの起動"
        Me.TabPageProgram.UseVisualStyleBackColor = True
        '
        'LinkGosei
        '
        Me.LinkGosei.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkGosei.ImageIndex = 5
        Me.LinkGosei.ImageList = Me.ImgTool
        Me.LinkGosei.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkGosei.Location = New System.Drawing.Point(156, 36)
        Me.LinkGosei.Name = "LinkGosei"
        Me.LinkGosei.Size = New System.Drawing.Size(104, 20)
        Me.LinkGosei.TabIndex = 9
        Me.LinkGosei.TabStop = True
        Me.LinkGosei.Text = "剛性率の計算"
        Me.LinkGosei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImgTool
        '
        Me.ImgTool.ImageStream = CType(resources.GetObject("ImgTool.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgTool.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImgTool.Images.SetKeyName(0, "FreeStr2d.bmp")
        Me.ImgTool.Images.SetKeyName(1, "FreeStr3d.bmp")
        Me.ImgTool.Images.SetKeyName(2, "FreeStrBld.bmp")
        Me.ImgTool.Images.SetKeyName(3, "FreeStrFem.bmp")
        Me.ImgTool.Images.SetKeyName(4, "Henshin.bmp")
        Me.ImgTool.Images.SetKeyName(5, "Gosei.bmp")
        Me.ImgTool.Images.SetKeyName(6, "NewFolder2.bmp")
        Me.ImgTool.Images.SetKeyName(7, "Open1.bmp")
        Me.ImgTool.Images.SetKeyName(8, "ViewUpdate1.bmp")
        Me.ImgTool.Images.SetKeyName(9, "FolderUpper1.bmp")
        Me.ImgTool.Images.SetKeyName(10, "ViewOpt1.bmp")
        Me.ImgTool.Images.SetKeyName(11, "Copyright1.bmp")
        Me.ImgTool.Images.SetKeyName(12, "Text1.bmp")
        Me.ImgTool.Images.SetKeyName(13, "Htm1.bmp")
        Me.ImgTool.Images.SetKeyName(14, "Update3.bmp")
        Me.ImgTool.Images.SetKeyName(15, "help1.bmp")
        Me.ImgTool.Images.SetKeyName(16, "Update2.bmp")
        '
        'LinkHenshin
        '
        Me.LinkHenshin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkHenshin.ImageIndex = 4
        Me.LinkHenshin.ImageList = Me.ImgTool
        Me.LinkHenshin.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkHenshin.Location = New System.Drawing.Point(156, 12)
        Me.LinkHenshin.Name = "LinkHenshin"
        Me.LinkHenshin.Size = New System.Drawing.Size(104, 20)
        Me.LinkHenshin.TabIndex = 8
        Me.LinkHenshin.TabStop = True
        Me.LinkHenshin.Text = "偏心率の計算"
        Me.LinkHenshin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkFem
        '
        Me.LinkFem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkFem.ImageIndex = 3
        Me.LinkFem.ImageList = Me.ImgTool
        Me.LinkFem.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkFem.Location = New System.Drawing.Point(16, 84)
        Me.LinkFem.Name = "LinkFem"
        Me.LinkFem.Size = New System.Drawing.Size(68, 20)
        Me.LinkFem.TabIndex = 7
        Me.LinkFem.TabStop = True
        Me.LinkFem.Text = "平面板"
        Me.LinkFem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkBld
        '
        Me.LinkBld.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkBld.ImageIndex = 2
        Me.LinkBld.ImageList = Me.ImgTool
        Me.LinkBld.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkBld.Location = New System.Drawing.Point(16, 60)
        Me.LinkBld.Name = "LinkBld"
        Me.LinkBld.Size = New System.Drawing.Size(80, 20)
        Me.LinkBld.TabIndex = 6
        Me.LinkBld.TabStop = True
        Me.LinkBld.Text = "建築骨組"
        Me.LinkBld.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Link3D
        '
        Me.Link3D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Link3D.ImageIndex = 1
        Me.Link3D.ImageList = Me.ImgTool
        Me.Link3D.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.Link3D.Location = New System.Drawing.Point(16, 36)
        Me.Link3D.Name = "Link3D"
        Me.Link3D.Size = New System.Drawing.Size(80, 20)
        Me.Link3D.TabIndex = 5
        Me.Link3D.TabStop = True
        Me.Link3D.Text = "立体骨組"
        Me.Link3D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Link2D
        '
        Me.Link2D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Link2D.ImageIndex = 0
        Me.Link2D.ImageList = Me.ImgTool
        Me.Link2D.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.Link2D.Location = New System.Drawing.Point(16, 12)
        Me.Link2D.Name = "Link2D"
        Me.Link2D.Size = New System.Drawing.Size(80, 20)
        Me.Link2D.TabIndex = 4
        Me.Link2D.TabStop = True
        Me.Link2D.Text = "平面骨組"
        Me.Link2D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkTutrialFem)
        Me.GroupBox1.Controls.Add(Me.LinkTutrialBld)
        Me.GroupBox1.Controls.Add(Me.LinkTutrial3D)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.LinkTutrial2D)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 124)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 100)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "はじめて Free Structure を利用される方へ"
        '
        'LinkTutrialFem
        '
        Me.LinkTutrialFem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkTutrialFem.ImageIndex = 12
        Me.LinkTutrialFem.ImageList = Me.ImgTool
        Me.LinkTutrialFem.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkTutrialFem.Location = New System.Drawing.Point(120, 72)
        Me.LinkTutrialFem.Name = "LinkTutrialFem"
        Me.LinkTutrialFem.Size = New System.Drawing.Size(64, 20)
        Me.LinkTutrialFem.TabIndex = 3
        Me.LinkTutrialFem.TabStop = True
        Me.LinkTutrialFem.Text = "平面板"
        Me.LinkTutrialFem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkTutrialBld
        '
        Me.LinkTutrialBld.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkTutrialBld.ImageIndex = 12
        Me.LinkTutrialBld.ImageList = Me.ImgTool
        Me.LinkTutrialBld.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkTutrialBld.Location = New System.Drawing.Point(120, 52)
        Me.LinkTutrialBld.Name = "LinkTutrialBld"
        Me.LinkTutrialBld.Size = New System.Drawing.Size(76, 20)
        Me.LinkTutrialBld.TabIndex = 2
        Me.LinkTutrialBld.TabStop = True
        Me.LinkTutrialBld.Text = "建築骨組"
        Me.LinkTutrialBld.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkTutrial3D
        '
        Me.LinkTutrial3D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkTutrial3D.ImageIndex = 12
        Me.LinkTutrial3D.ImageList = Me.ImgTool
        Me.LinkTutrial3D.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkTutrial3D.Location = New System.Drawing.Point(12, 72)
        Me.LinkTutrial3D.Name = "LinkTutrial3D"
        Me.LinkTutrial3D.Size = New System.Drawing.Size(76, 20)
        Me.LinkTutrial3D.TabIndex = 1
        Me.LinkTutrial3D.TabStop = True
        Me.LinkTutrial3D.Text = "立体骨組"
        Me.LinkTutrial3D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(12, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(236, 32)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "まず、以下の文書（PDF）の説明にしたがって操作演習を行うことをお勧めします。"
        '
        'LinkTutrial2D
        '
        Me.LinkTutrial2D.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkTutrial2D.ImageIndex = 12
        Me.LinkTutrial2D.ImageList = Me.ImgTool
        Me.LinkTutrial2D.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkTutrial2D.Location = New System.Drawing.Point(12, 52)
        Me.LinkTutrial2D.Name = "LinkTutrial2D"
        Me.LinkTutrial2D.Size = New System.Drawing.Size(76, 20)
        Me.LinkTutrial2D.TabIndex = 0
        Me.LinkTutrial2D.TabStop = True
        Me.LinkTutrial2D.Text = "平面骨組"
        Me.LinkTutrial2D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageEx
        '
        Me.TabPageEx.Controls.Add(Me.LinkCompress)
        Me.TabPageEx.Controls.Add(Me.LinkRefreshEx)
        Me.TabPageEx.Controls.Add(Me.LinkViewOpt)
        Me.TabPageEx.Controls.Add(Me.LinkUpperFolder)
        Me.TabPageEx.Controls.Add(Me.LinkNewFolder)
        Me.TabPageEx.Controls.Add(Me.LabelExDir)
        Me.TabPageEx.Controls.Add(Me.Label7)
        Me.TabPageEx.Controls.Add(Me.ListViewEx)
        Me.TabPageEx.Controls.Add(Me.LinkRun)
        Me.TabPageEx.Controls.Add(Me.LinkMakeDir)
        Me.TabPageEx.Controls.Add(Me.LinkDelete)
        Me.TabPageEx.Controls.Add(Me.LinkMove)
        Me.TabPageEx.Controls.Add(Me.LinkCopy)
        Me.TabPageEx.Controls.Add(Me.LinkRename)
        Me.TabPageEx.Location = New System.Drawing.Point(4, 21)
        Me.TabPageEx.Name = "TabPageEx"
        Me.TabPageEx.Size = New System.Drawing.Size(572, 279)
        Me.TabPageEx.TabIndex = 5
        Me.TabPageEx.Text = "データの一覧"
        Me.TabPageEx.UseVisualStyleBackColor = True
        '
        'LinkRefreshEx
        '
        Me.LinkRefreshEx.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkRefreshEx.ImageIndex = 8
        Me.LinkRefreshEx.ImageList = Me.ImgTool
        Me.LinkRefreshEx.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkRefreshEx.Location = New System.Drawing.Point(232, 248)
        Me.LinkRefreshEx.Name = "LinkRefreshEx"
        Me.LinkRefreshEx.Size = New System.Drawing.Size(88, 24)
        Me.LinkRefreshEx.TabIndex = 4
        Me.LinkRefreshEx.TabStop = True
        Me.LinkRefreshEx.Text = "リストの更新"
        Me.LinkRefreshEx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkViewOpt
        '
        Me.LinkViewOpt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkViewOpt.ImageIndex = 10
        Me.LinkViewOpt.ImageList = Me.ImgTool
        Me.LinkViewOpt.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkViewOpt.Location = New System.Drawing.Point(328, 248)
        Me.LinkViewOpt.Name = "LinkViewOpt"
        Me.LinkViewOpt.Size = New System.Drawing.Size(76, 24)
        Me.LinkViewOpt.TabIndex = 5
        Me.LinkViewOpt.TabStop = True
        Me.LinkViewOpt.Text = "表示設定"
        Me.LinkViewOpt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkUpperFolder
        '
        Me.LinkUpperFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkUpperFolder.ImageIndex = 9
        Me.LinkUpperFolder.ImageList = Me.ImgTool
        Me.LinkUpperFolder.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkUpperFolder.Location = New System.Drawing.Point(120, 248)
        Me.LinkUpperFolder.Name = "LinkUpperFolder"
        Me.LinkUpperFolder.Size = New System.Drawing.Size(108, 24)
        Me.LinkUpperFolder.TabIndex = 3
        Me.LinkUpperFolder.TabStop = True
        Me.LinkUpperFolder.Text = "一つ上のフォルダ"
        Me.LinkUpperFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkNewFolder
        '
        Me.LinkNewFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkNewFolder.ImageIndex = 6
        Me.LinkNewFolder.ImageList = Me.ImgTool
        Me.LinkNewFolder.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkNewFolder.Location = New System.Drawing.Point(16, 248)
        Me.LinkNewFolder.Name = "LinkNewFolder"
        Me.LinkNewFolder.Size = New System.Drawing.Size(100, 24)
        Me.LinkNewFolder.TabIndex = 2
        Me.LinkNewFolder.TabStop = True
        Me.LinkNewFolder.Text = "フォルダの変更"
        Me.LinkNewFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelExDir
        '
        Me.LabelExDir.AutoEllipsis = True
        Me.LabelExDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelExDir.Location = New System.Drawing.Point(104, 8)
        Me.LabelExDir.Name = "LabelExDir"
        Me.LabelExDir.Size = New System.Drawing.Size(324, 16)
        Me.LabelExDir.TabIndex = 1
        Me.LabelExDir.Text = "選択されていません"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(12, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "現在のフォルダ ："
        '
        'ListViewEx
        '
        Me.ListViewEx.FullRowSelect = True
        Me.ListViewEx.HideSelection = False
        Me.ListViewEx.Location = New System.Drawing.Point(8, 28)
        Me.ListViewEx.Name = "ListViewEx"
        Me.ListViewEx.Size = New System.Drawing.Size(440, 212)
        Me.ListViewEx.SmallImageList = Me.Img16
        Me.ListViewEx.TabIndex = 7
        Me.ListViewEx.UseCompatibleStateImageBehavior = False
        Me.ListViewEx.View = System.Windows.Forms.View.Details
        '
        'Img16
        '
        Me.Img16.ImageStream = CType(resources.GetObject("Img16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Img16.TransparentColor = System.Drawing.Color.Fuchsia
        Me.Img16.Images.SetKeyName(0, "FreeStr2d.bmp")
        Me.Img16.Images.SetKeyName(1, "FreeStr3d.bmp")
        Me.Img16.Images.SetKeyName(2, "FreeStrBld.bmp")
        Me.Img16.Images.SetKeyName(3, "FreeStrFem.bmp")
        Me.Img16.Images.SetKeyName(4, "Henshin.bmp")
        Me.Img16.Images.SetKeyName(5, "Gosei.bmp")
        Me.Img16.Images.SetKeyName(6, "Folder1.bmp")
        Me.Img16.Images.SetKeyName(7, "Folder_Zip.bmp")
        '
        'LinkRun
        '
        Me.LinkRun.AutoSize = True
        Me.LinkRun.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkRun.Location = New System.Drawing.Point(464, 44)
        Me.LinkRun.Name = "LinkRun"
        Me.LinkRun.Size = New System.Drawing.Size(48, 12)
        Me.LinkRun.TabIndex = 9
        Me.LinkRun.TabStop = True
        Me.LinkRun.Text = "実行する"
        '
        'LinkMakeDir
        '
        Me.LinkMakeDir.AutoSize = True
        Me.LinkMakeDir.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkMakeDir.Location = New System.Drawing.Point(464, 144)
        Me.LinkMakeDir.Name = "LinkMakeDir"
        Me.LinkMakeDir.Size = New System.Drawing.Size(92, 12)
        Me.LinkMakeDir.TabIndex = 18
        Me.LinkMakeDir.TabStop = True
        Me.LinkMakeDir.Text = "フォルダを作成する"
        '
        'LinkDelete
        '
        Me.LinkDelete.AutoSize = True
        Me.LinkDelete.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkDelete.Location = New System.Drawing.Point(464, 104)
        Me.LinkDelete.Name = "LinkDelete"
        Me.LinkDelete.Size = New System.Drawing.Size(48, 12)
        Me.LinkDelete.TabIndex = 16
        Me.LinkDelete.TabStop = True
        Me.LinkDelete.Text = "削除する"
        '
        'LinkMove
        '
        Me.LinkMove.AutoSize = True
        Me.LinkMove.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkMove.Location = New System.Drawing.Point(464, 84)
        Me.LinkMove.Name = "LinkMove"
        Me.LinkMove.Size = New System.Drawing.Size(48, 12)
        Me.LinkMove.TabIndex = 15
        Me.LinkMove.TabStop = True
        Me.LinkMove.Text = "移動する"
        '
        'LinkCopy
        '
        Me.LinkCopy.AutoSize = True
        Me.LinkCopy.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCopy.Location = New System.Drawing.Point(464, 64)
        Me.LinkCopy.Name = "LinkCopy"
        Me.LinkCopy.Size = New System.Drawing.Size(51, 12)
        Me.LinkCopy.TabIndex = 14
        Me.LinkCopy.TabStop = True
        Me.LinkCopy.Text = "コピーする"
        '
        'LinkRename
        '
        Me.LinkRename.AutoSize = True
        Me.LinkRename.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkRename.Location = New System.Drawing.Point(464, 124)
        Me.LinkRename.Name = "LinkRename"
        Me.LinkRename.Size = New System.Drawing.Size(81, 12)
        Me.LinkRename.TabIndex = 17
        Me.LinkRename.TabStop = True
        Me.LinkRename.Text = "名前を変更する"
        '
        'TabPageInfo
        '
        Me.TabPageInfo.Controls.Add(Me.GroupBox3)
        Me.TabPageInfo.Controls.Add(Me.GroupBox2)
        Me.TabPageInfo.Controls.Add(Me.LinkManual)
        Me.TabPageInfo.Controls.Add(Me.LinkInfo)
        Me.TabPageInfo.Controls.Add(Me.LinkHistory)
        Me.TabPageInfo.Controls.Add(Me.LinkUpdate)
        Me.TabPageInfo.Controls.Add(Me.Label4)
        Me.TabPageInfo.Controls.Add(Me.Label1)
        Me.TabPageInfo.Location = New System.Drawing.Point(4, 21)
        Me.TabPageInfo.Name = "TabPageInfo"
        Me.TabPageInfo.Size = New System.Drawing.Size(572, 279)
        Me.TabPageInfo.TabIndex = 4
        Me.TabPageInfo.Text = "各種情報・設定"
        Me.TabPageInfo.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LinkUserPath)
        Me.GroupBox3.Controls.Add(Me.txtUserPath)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(228, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(284, 108)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ユーザー定義ファイルの格納先"
        '
        'LinkUserPath
        '
        Me.LinkUserPath.AutoSize = True
        Me.LinkUserPath.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkUserPath.Location = New System.Drawing.Point(12, 84)
        Me.LinkUserPath.Name = "LinkUserPath"
        Me.LinkUserPath.Size = New System.Drawing.Size(93, 12)
        Me.LinkUserPath.TabIndex = 3
        Me.LinkUserPath.TabStop = True
        Me.LinkUserPath.Text = "格納先を変更する"
        '
        'txtUserPath
        '
        Me.txtUserPath.Location = New System.Drawing.Point(12, 56)
        Me.txtUserPath.Name = "txtUserPath"
        Me.txtUserPath.ReadOnly = True
        Me.txtUserPath.Size = New System.Drawing.Size(260, 19)
        Me.txtUserPath.TabIndex = 2
        Me.txtUserPath.WordWrap = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(138, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "格納先（下記）を変更します"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(240, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "ユーザー定義による断面リストを保存するファイルの"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LabelVerGosei)
        Me.GroupBox2.Controls.Add(Me.LabelVerHenshin)
        Me.GroupBox2.Controls.Add(Me.LabelVerPlate)
        Me.GroupBox2.Controls.Add(Me.LabelVerBld)
        Me.GroupBox2.Controls.Add(Me.LabelVer3D)
        Me.GroupBox2.Controls.Add(Me.LabelVer2D)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 116)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(192, 148)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "各プログラムのバージョン情報"
        '
        'LabelVerGosei
        '
        Me.LabelVerGosei.AutoSize = True
        Me.LabelVerGosei.Location = New System.Drawing.Point(116, 124)
        Me.LabelVerGosei.Name = "LabelVerGosei"
        Me.LabelVerGosei.Size = New System.Drawing.Size(11, 12)
        Me.LabelVerGosei.TabIndex = 11
        Me.LabelVerGosei.Text = "-"
        '
        'LabelVerHenshin
        '
        Me.LabelVerHenshin.AutoSize = True
        Me.LabelVerHenshin.Location = New System.Drawing.Point(116, 104)
        Me.LabelVerHenshin.Name = "LabelVerHenshin"
        Me.LabelVerHenshin.Size = New System.Drawing.Size(11, 12)
        Me.LabelVerHenshin.TabIndex = 10
        Me.LabelVerHenshin.Text = "-"
        '
        'LabelVerPlate
        '
        Me.LabelVerPlate.AutoSize = True
        Me.LabelVerPlate.Location = New System.Drawing.Point(116, 84)
        Me.LabelVerPlate.Name = "LabelVerPlate"
        Me.LabelVerPlate.Size = New System.Drawing.Size(11, 12)
        Me.LabelVerPlate.TabIndex = 9
        Me.LabelVerPlate.Text = "-"
        '
        'LabelVerBld
        '
        Me.LabelVerBld.AutoSize = True
        Me.LabelVerBld.Location = New System.Drawing.Point(116, 64)
        Me.LabelVerBld.Name = "LabelVerBld"
        Me.LabelVerBld.Size = New System.Drawing.Size(11, 12)
        Me.LabelVerBld.TabIndex = 8
        Me.LabelVerBld.Text = "-"
        '
        'LabelVer3D
        '
        Me.LabelVer3D.AutoSize = True
        Me.LabelVer3D.Location = New System.Drawing.Point(116, 44)
        Me.LabelVer3D.Name = "LabelVer3D"
        Me.LabelVer3D.Size = New System.Drawing.Size(11, 12)
        Me.LabelVer3D.TabIndex = 7
        Me.LabelVer3D.Text = "-"
        '
        'LabelVer2D
        '
        Me.LabelVer2D.AutoSize = True
        Me.LabelVer2D.Location = New System.Drawing.Point(116, 24)
        Me.LabelVer2D.Name = "LabelVer2D"
        Me.LabelVer2D.Size = New System.Drawing.Size(11, 12)
        Me.LabelVer2D.TabIndex = 6
        Me.LabelVer2D.Text = "-"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 124)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 12)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "剛性率の計算"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 12)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "偏心率の計算"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "平面板"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "建築骨組"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "立体骨組"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "平面骨組"
        '
        'LinkManual
        '
        Me.LinkManual.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkManual.ImageIndex = 12
        Me.LinkManual.ImageList = Me.ImgTool
        Me.LinkManual.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkManual.Location = New System.Drawing.Point(16, 84)
        Me.LinkManual.Name = "LinkManual"
        Me.LinkManual.Size = New System.Drawing.Size(126, 20)
        Me.LinkManual.TabIndex = 14
        Me.LinkManual.TabStop = True
        Me.LinkManual.Text = "製品マニュアルを見る"
        Me.LinkManual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkInfo
        '
        Me.LinkInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkInfo.ImageIndex = 13
        Me.LinkInfo.ImageList = Me.ImgTool
        Me.LinkInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkInfo.Location = New System.Drawing.Point(16, 60)
        Me.LinkInfo.Name = "LinkInfo"
        Me.LinkInfo.Size = New System.Drawing.Size(160, 20)
        Me.LinkInfo.TabIndex = 12
        Me.LinkInfo.TabStop = True
        Me.LinkInfo.Text = "プログラムの補足説明を見る"
        Me.LinkInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkHistory
        '
        Me.LinkHistory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkHistory.ImageIndex = 13
        Me.LinkHistory.ImageList = Me.ImgTool
        Me.LinkHistory.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkHistory.Location = New System.Drawing.Point(16, 36)
        Me.LinkHistory.Name = "LinkHistory"
        Me.LinkHistory.Size = New System.Drawing.Size(160, 20)
        Me.LinkHistory.TabIndex = 13
        Me.LinkHistory.TabStop = True
        Me.LinkHistory.Text = "プログラムの更新履歴を見る"
        Me.LinkHistory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkUpdate
        '
        Me.LinkUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkUpdate.ImageIndex = 16
        Me.LinkUpdate.ImageList = Me.ImgTool
        Me.LinkUpdate.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkUpdate.Location = New System.Drawing.Point(16, 12)
        Me.LinkUpdate.Name = "LinkUpdate"
        Me.LinkUpdate.Size = New System.Drawing.Size(180, 20)
        Me.LinkUpdate.TabIndex = 1
        Me.LinkUpdate.TabStop = True
        Me.LinkUpdate.Text = "プログラムの更新情報を確認する"
        Me.LinkUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(444, 248)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 20)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "2012 [株] サンプルソフト"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.ImageIndex = 11
        Me.Label1.ImageList = Me.ImgTool
        Me.Label1.Location = New System.Drawing.Point(372, 248)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Copyright"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'LinkHelp
        '
        Me.LinkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkHelp.ImageIndex = 15
        Me.LinkHelp.ImageList = Me.ImgTool
        Me.LinkHelp.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkHelp.Location = New System.Drawing.Point(24, 316)
        Me.LinkHelp.Name = "LinkHelp"
        Me.LinkHelp.Size = New System.Drawing.Size(56, 24)
        Me.LinkHelp.TabIndex = 2
        Me.LinkHelp.TabStop = True
        Me.LinkHelp.Text = "ヘルプ"
        Me.LinkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkClose
        '
        Me.LinkClose.AutoSize = True
        Me.LinkClose.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkClose.Location = New System.Drawing.Point(544, 324)
        Me.LinkClose.Name = "LinkClose"
        Me.LinkClose.Size = New System.Drawing.Size(35, 12)
        Me.LinkClose.TabIndex = 3
        Me.LinkClose.TabStop = True
        Me.LinkClose.Text = "閉じる"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.OverwritePrompt = False
        '
        'LinkCompress
        '
        Me.LinkCompress.AutoSize = True
        Me.LinkCompress.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCompress.Location = New System.Drawing.Point(464, 164)
        Me.LinkCompress.Name = "LinkCompress"
        Me.LinkCompress.Size = New System.Drawing.Size(96, 12)
        Me.LinkCompress.TabIndex = 20
        Me.LinkCompress.TabStop = True
        Me.LinkCompress.Text = "書庫ファイルに格納"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(597, 349)
        Me.Controls.Add(Me.LinkClose)
        Me.Controls.Add(Me.LinkHelp)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Free Structure Ver.6"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageProgram.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPageEx.ResumeLayout(False)
        Me.TabPageEx.PerformLayout()
        Me.TabPageInfo.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
