Partial Class mainForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainForm))
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.読み込みRToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.保存SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.モデル作成CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.材料データToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.キーポイント作成ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.要素作成ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.境界条件BToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.変位拘束ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.解除RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.荷重設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.解除RToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.編集EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.節点NToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.材料要素EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.拘束荷重CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.解析AToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FEM解析FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示PToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.変形図DToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.曲げモーメント図MToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.せん断力図SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.軸力図AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.コピーCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionVToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Version表示VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.読み込みRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイル保存 = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.作成CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.材料データMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.キーポイント入力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.要素作成EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.境界条件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.拘束ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.拘束設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.拘束リセットToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.荷重LToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.荷重設定LToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.荷重リセットRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.入力編集EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.節点NToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.要素EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.拘束CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.解析AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FEMAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.変形図DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MomentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.軸力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionVToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.新規作成NToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(117, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem1, Me.モデル作成CToolStripMenuItem, Me.境界条件BToolStripMenuItem, Me.編集EToolStripMenuItem, Me.解析AToolStripMenuItem1, Me.表示PToolStripMenuItem1, Me.VersionVToolStripMenuItem2})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(828, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルFToolStripMenuItem1
        '
        Me.ファイルFToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.読み込みRToolStripMenuItem1, Me.保存SToolStripMenuItem, Me.終了EToolStripMenuItem1})
        Me.ファイルFToolStripMenuItem1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ファイルFToolStripMenuItem1.Name = "ファイルFToolStripMenuItem1"
        Me.ファイルFToolStripMenuItem1.Size = New System.Drawing.Size(79, 20)
        Me.ファイルFToolStripMenuItem1.Text = "ファイル(&F)"
        '
        '読み込みRToolStripMenuItem1
        '
        Me.読み込みRToolStripMenuItem1.Name = "読み込みRToolStripMenuItem1"
        Me.読み込みRToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.読み込みRToolStripMenuItem1.Text = "読み込み(&R)"
        '
        '保存SToolStripMenuItem
        '
        Me.保存SToolStripMenuItem.Name = "保存SToolStripMenuItem"
        Me.保存SToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.保存SToolStripMenuItem.Text = "保存(&S)"
        '
        '終了EToolStripMenuItem1
        '
        Me.終了EToolStripMenuItem1.Name = "終了EToolStripMenuItem1"
        Me.終了EToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.終了EToolStripMenuItem1.Text = "終了(&E)"
        '
        'モデル作成CToolStripMenuItem
        '
        Me.モデル作成CToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.材料データToolStripMenuItem, Me.キーポイント作成ToolStripMenuItem, Me.要素作成ToolStripMenuItem})
        Me.モデル作成CToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.モデル作成CToolStripMenuItem.Name = "モデル作成CToolStripMenuItem"
        Me.モデル作成CToolStripMenuItem.Size = New System.Drawing.Size(104, 20)
        Me.モデル作成CToolStripMenuItem.Text = "モデル作成(&C)"
        '
        '材料データToolStripMenuItem
        '
        Me.材料データToolStripMenuItem.Name = "材料データToolStripMenuItem"
        Me.材料データToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.材料データToolStripMenuItem.Text = "材料データ作成"
        '
        'キーポイント作成ToolStripMenuItem
        '
        Me.キーポイント作成ToolStripMenuItem.Name = "キーポイント作成ToolStripMenuItem"
        Me.キーポイント作成ToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.キーポイント作成ToolStripMenuItem.Text = "キーポイント作成"
        '
        '要素作成ToolStripMenuItem
        '
        Me.要素作成ToolStripMenuItem.Name = "要素作成ToolStripMenuItem"
        Me.要素作成ToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.要素作成ToolStripMenuItem.Text = "要素作成"
        '
        '境界条件BToolStripMenuItem
        '
        Me.境界条件BToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.変位拘束ToolStripMenuItem, Me.荷重設定ToolStripMenuItem})
        Me.境界条件BToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.境界条件BToolStripMenuItem.Name = "境界条件BToolStripMenuItem"
        Me.境界条件BToolStripMenuItem.Size = New System.Drawing.Size(99, 20)
        Me.境界条件BToolStripMenuItem.Text = "境界条件(&B)"
        '
        '変位拘束ToolStripMenuItem
        '
        Me.変位拘束ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.設定ToolStripMenuItem, Me.解除RToolStripMenuItem})
        Me.変位拘束ToolStripMenuItem.Name = "変位拘束ToolStripMenuItem"
        Me.変位拘束ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.変位拘束ToolStripMenuItem.Text = "拘束(&C)"
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.設定ToolStripMenuItem.Text = "設定(&C)"
        '
        '解除RToolStripMenuItem
        '
        Me.解除RToolStripMenuItem.Name = "解除RToolStripMenuItem"
        Me.解除RToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.解除RToolStripMenuItem.Text = "解除(&R)"
        '
        '荷重設定ToolStripMenuItem
        '
        Me.荷重設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.設定SToolStripMenuItem, Me.解除RToolStripMenuItem1})
        Me.荷重設定ToolStripMenuItem.Name = "荷重設定ToolStripMenuItem"
        Me.荷重設定ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.荷重設定ToolStripMenuItem.Text = "荷重(&L)"
        '
        '設定SToolStripMenuItem
        '
        Me.設定SToolStripMenuItem.Name = "設定SToolStripMenuItem"
        Me.設定SToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.設定SToolStripMenuItem.Text = "設定(&S)"
        '
        '解除RToolStripMenuItem1
        '
        Me.解除RToolStripMenuItem1.Name = "解除RToolStripMenuItem1"
        Me.解除RToolStripMenuItem1.Size = New System.Drawing.Size(123, 22)
        Me.解除RToolStripMenuItem1.Text = "解除(&R)"
        '
        '編集EToolStripMenuItem
        '
        Me.編集EToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.節点NToolStripMenuItem1, Me.材料要素EToolStripMenuItem, Me.拘束荷重CToolStripMenuItem})
        Me.編集EToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.編集EToolStripMenuItem.Name = "編集EToolStripMenuItem"
        Me.編集EToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.編集EToolStripMenuItem.Text = "編集(&E)"
        '
        '節点NToolStripMenuItem1
        '
        Me.節点NToolStripMenuItem1.Name = "節点NToolStripMenuItem1"
        Me.節点NToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.節点NToolStripMenuItem1.Text = "節点(&N)"
        '
        '材料要素EToolStripMenuItem
        '
        Me.材料要素EToolStripMenuItem.Name = "材料要素EToolStripMenuItem"
        Me.材料要素EToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.材料要素EToolStripMenuItem.Text = "材料・要素(&E)"
        '
        '拘束荷重CToolStripMenuItem
        '
        Me.拘束荷重CToolStripMenuItem.Name = "拘束荷重CToolStripMenuItem"
        Me.拘束荷重CToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.拘束荷重CToolStripMenuItem.Text = "拘束・荷重(&C)"
        '
        '解析AToolStripMenuItem1
        '
        Me.解析AToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FEM解析FToolStripMenuItem})
        Me.解析AToolStripMenuItem1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.解析AToolStripMenuItem1.Name = "解析AToolStripMenuItem1"
        Me.解析AToolStripMenuItem1.Size = New System.Drawing.Size(68, 20)
        Me.解析AToolStripMenuItem1.Text = "解析(&A)"
        '
        'FEM解析FToolStripMenuItem
        '
        Me.FEM解析FToolStripMenuItem.Name = "FEM解析FToolStripMenuItem"
        Me.FEM解析FToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.FEM解析FToolStripMenuItem.Text = "FEM解析(&F)"
        '
        '表示PToolStripMenuItem1
        '
        Me.表示PToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.変形図DToolStripMenuItem1, Me.曲げモーメント図MToolStripMenuItem, Me.せん断力図SToolStripMenuItem, Me.軸力図AToolStripMenuItem, Me.コピーCToolStripMenuItem})
        Me.表示PToolStripMenuItem1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.表示PToolStripMenuItem1.Name = "表示PToolStripMenuItem1"
        Me.表示PToolStripMenuItem1.Size = New System.Drawing.Size(68, 20)
        Me.表示PToolStripMenuItem1.Text = "表示(&P)"
        '
        '変形図DToolStripMenuItem1
        '
        Me.変形図DToolStripMenuItem1.Name = "変形図DToolStripMenuItem1"
        Me.変形図DToolStripMenuItem1.Size = New System.Drawing.Size(192, 22)
        Me.変形図DToolStripMenuItem1.Text = "変形図(&D)"
        '
        '曲げモーメント図MToolStripMenuItem
        '
        Me.曲げモーメント図MToolStripMenuItem.Name = "曲げモーメント図MToolStripMenuItem"
        Me.曲げモーメント図MToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.曲げモーメント図MToolStripMenuItem.Text = "曲げモーメント図(&M)"
        '
        'せん断力図SToolStripMenuItem
        '
        Me.せん断力図SToolStripMenuItem.Name = "せん断力図SToolStripMenuItem"
        Me.せん断力図SToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.せん断力図SToolStripMenuItem.Text = "せん断力図(&S)"
        '
        '軸力図AToolStripMenuItem
        '
        Me.軸力図AToolStripMenuItem.Name = "軸力図AToolStripMenuItem"
        Me.軸力図AToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.軸力図AToolStripMenuItem.Text = "軸力図(&A)"
        '
        'コピーCToolStripMenuItem
        '
        Me.コピーCToolStripMenuItem.Name = "コピーCToolStripMenuItem"
        Me.コピーCToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.コピーCToolStripMenuItem.Text = "コピー(&C)"
        '
        'VersionVToolStripMenuItem2
        '
        Me.VersionVToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Version表示VToolStripMenuItem})
        Me.VersionVToolStripMenuItem2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.VersionVToolStripMenuItem2.Name = "VersionVToolStripMenuItem2"
        Me.VersionVToolStripMenuItem2.Size = New System.Drawing.Size(86, 20)
        Me.VersionVToolStripMenuItem2.Text = "Version(&V)"
        '
        'Version表示VToolStripMenuItem
        '
        Me.Version表示VToolStripMenuItem.Name = "Version表示VToolStripMenuItem"
        Me.Version表示VToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Version表示VToolStripMenuItem.Text = "Version表示(&V)"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        '読み込みRToolStripMenuItem
        '
        Me.読み込みRToolStripMenuItem.Name = "読み込みRToolStripMenuItem"
        Me.読み込みRToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.読み込みRToolStripMenuItem.Text = "読み込み(&R)"
        '
        'ファイル保存
        '
        Me.ファイル保存.Name = "ファイル保存"
        Me.ファイル保存.Size = New System.Drawing.Size(165, 22)
        Me.ファイル保存.Text = "ファイル保存(&S)"
        '
        '終了EToolStripMenuItem
        '
        Me.終了EToolStripMenuItem.Name = "終了EToolStripMenuItem"
        Me.終了EToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.終了EToolStripMenuItem.Text = "終了(&E)"
        '
        '作成CToolStripMenuItem
        '
        Me.作成CToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.材料データMToolStripMenuItem, Me.キーポイント入力ToolStripMenuItem, Me.要素作成EToolStripMenuItem})
        Me.作成CToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.作成CToolStripMenuItem.Name = "作成CToolStripMenuItem"
        Me.作成CToolStripMenuItem.Size = New System.Drawing.Size(104, 20)
        Me.作成CToolStripMenuItem.Text = "モデル作成(&C)"
        '
        '材料データMToolStripMenuItem
        '
        Me.材料データMToolStripMenuItem.Name = "材料データMToolStripMenuItem"
        Me.材料データMToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.材料データMToolStripMenuItem.Text = "材料データ(&M)"
        '
        'キーポイント入力ToolStripMenuItem
        '
        Me.キーポイント入力ToolStripMenuItem.Name = "キーポイント入力ToolStripMenuItem"
        Me.キーポイント入力ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.キーポイント入力ToolStripMenuItem.Text = "キーポイント入力（&K）"
        '
        '要素作成EToolStripMenuItem
        '
        Me.要素作成EToolStripMenuItem.Name = "要素作成EToolStripMenuItem"
        Me.要素作成EToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.要素作成EToolStripMenuItem.Text = "要素作成(&E)"
        '
        '境界条件ToolStripMenuItem
        '
        Me.境界条件ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.拘束ToolStripMenuItem, Me.荷重LToolStripMenuItem})
        Me.境界条件ToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.境界条件ToolStripMenuItem.Name = "境界条件ToolStripMenuItem"
        Me.境界条件ToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.境界条件ToolStripMenuItem.Text = "境界条件"
        '
        '拘束ToolStripMenuItem
        '
        Me.拘束ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.拘束設定ToolStripMenuItem, Me.拘束リセットToolStripMenuItem})
        Me.拘束ToolStripMenuItem.Name = "拘束ToolStripMenuItem"
        Me.拘束ToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.拘束ToolStripMenuItem.Text = "拘束"
        '
        '拘束設定ToolStripMenuItem
        '
        Me.拘束設定ToolStripMenuItem.Name = "拘束設定ToolStripMenuItem"
        Me.拘束設定ToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.拘束設定ToolStripMenuItem.Text = "拘束設定(&C)"
        '
        '拘束リセットToolStripMenuItem
        '
        Me.拘束リセットToolStripMenuItem.Name = "拘束リセットToolStripMenuItem"
        Me.拘束リセットToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.拘束リセットToolStripMenuItem.Text = "拘束リセット(&R)"
        '
        '荷重LToolStripMenuItem
        '
        Me.荷重LToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.荷重設定LToolStripMenuItem, Me.荷重リセットRToolStripMenuItem})
        Me.荷重LToolStripMenuItem.Name = "荷重LToolStripMenuItem"
        Me.荷重LToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.荷重LToolStripMenuItem.Text = "荷重"
        '
        '荷重設定LToolStripMenuItem
        '
        Me.荷重設定LToolStripMenuItem.Name = "荷重設定LToolStripMenuItem"
        Me.荷重設定LToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.荷重設定LToolStripMenuItem.Text = "荷重設定(&L)"
        '
        '荷重リセットRToolStripMenuItem
        '
        Me.荷重リセットRToolStripMenuItem.Name = "荷重リセットRToolStripMenuItem"
        Me.荷重リセットRToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.荷重リセットRToolStripMenuItem.Text = "荷重リセット(&R)"
        '
        '入力編集EToolStripMenuItem
        '
        Me.入力編集EToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.節点NToolStripMenuItem, Me.要素EToolStripMenuItem, Me.拘束CToolStripMenuItem})
        Me.入力編集EToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.入力編集EToolStripMenuItem.Name = "入力編集EToolStripMenuItem"
        Me.入力編集EToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.入力編集EToolStripMenuItem.Text = "編集(&E)"
        '
        '節点NToolStripMenuItem
        '
        Me.節点NToolStripMenuItem.Name = "節点NToolStripMenuItem"
        Me.節点NToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.節点NToolStripMenuItem.Text = "節点(&N)"
        '
        '要素EToolStripMenuItem
        '
        Me.要素EToolStripMenuItem.Name = "要素EToolStripMenuItem"
        Me.要素EToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.要素EToolStripMenuItem.Text = "材料・要素(&E)"
        '
        '拘束CToolStripMenuItem
        '
        Me.拘束CToolStripMenuItem.Name = "拘束CToolStripMenuItem"
        Me.拘束CToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.拘束CToolStripMenuItem.Text = "拘束・荷重(&C)"
        '
        '解析AToolStripMenuItem
        '
        Me.解析AToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FEMAToolStripMenuItem})
        Me.解析AToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.解析AToolStripMenuItem.Name = "解析AToolStripMenuItem"
        Me.解析AToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.解析AToolStripMenuItem.Text = "解析(&A)"
        '
        'FEMAToolStripMenuItem
        '
        Me.FEMAToolStripMenuItem.Name = "FEMAToolStripMenuItem"
        Me.FEMAToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.FEMAToolStripMenuItem.Text = "FEM解析(&A)"
        '
        '表示PToolStripMenuItem
        '
        Me.表示PToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.変形図DToolStripMenuItem, Me.MomentToolStripMenuItem, Me.ToolStripMenuItem1, Me.軸力ToolStripMenuItem, Me.コピーToolStripMenuItem})
        Me.表示PToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.表示PToolStripMenuItem.Name = "表示PToolStripMenuItem"
        Me.表示PToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.表示PToolStripMenuItem.Text = "表示(&P)"
        '
        '変形図DToolStripMenuItem
        '
        Me.変形図DToolStripMenuItem.Name = "変形図DToolStripMenuItem"
        Me.変形図DToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.変形図DToolStripMenuItem.Text = "変形図(&D)"
        '
        'MomentToolStripMenuItem
        '
        Me.MomentToolStripMenuItem.Name = "MomentToolStripMenuItem"
        Me.MomentToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.MomentToolStripMenuItem.Text = "曲げモーメント(&M)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(213, 22)
        Me.ToolStripMenuItem1.Text = "せん断力(&S)"
        '
        '軸力ToolStripMenuItem
        '
        Me.軸力ToolStripMenuItem.Name = "軸力ToolStripMenuItem"
        Me.軸力ToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.軸力ToolStripMenuItem.Text = "軸力(&F)"
        '
        'コピーToolStripMenuItem
        '
        Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
        Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.コピーToolStripMenuItem.Text = "クリップボードへコピー(&C)"
        '
        'VersionVToolStripMenuItem
        '
        Me.VersionVToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VersionVToolStripMenuItem1})
        Me.VersionVToolStripMenuItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.VersionVToolStripMenuItem.Name = "VersionVToolStripMenuItem"
        Me.VersionVToolStripMenuItem.Size = New System.Drawing.Size(86, 20)
        Me.VersionVToolStripMenuItem.Text = "Version(&V)"
        '
        'VersionVToolStripMenuItem1
        '
        Me.VersionVToolStripMenuItem1.Name = "VersionVToolStripMenuItem1"
        Me.VersionVToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.VersionVToolStripMenuItem1.Text = "Version表示(&V)"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(14, 106)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(68, 19)
        Me.TextBox1.TabIndex = 10
        Me.TextBox1.Text = "7860"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "（密度）"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 69)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.Text = "自重考慮"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(18, 18)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton4, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(828, 25)
        Me.ToolStrip1.TabIndex = 11
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.newfile11
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "新規作成"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "読み込み"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ファイル保存"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton5.Text = "FEM実行"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "図形移動"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "クリップボードコピー"
        '
        '新規作成NToolStripMenuItem
        '
        Me.新規作成NToolStripMenuItem.Name = "新規作成NToolStripMenuItem"
        Me.新規作成NToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.新規作成NToolStripMenuItem.Text = "新規作成(&N)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(87, 59)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(729, 571)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 633)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 10, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(828, 22)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoToolTip = True
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'mainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(828, 655)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "平面ラーメンFEM"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
