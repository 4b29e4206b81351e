Partial Class OperatorManagement
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MaterialGridView = New Arknights_GlowObjective.CustomHeaderDataGridView()
        Me.matedefSort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaterialID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaterialName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.所持数 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.加工割合 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.必要数 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.加工反映 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.不足数 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.余り = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NotGlobalAlready = New System.Windows.Forms.CheckBox()
        Me.SaveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenStaOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.TargetInitialize = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataClearStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OperatorNameSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventItemPlanStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateMaterialeTableForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrowRegisterStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialRegiterStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsedMaterialsStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PenguinStatisticsPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArknightsToolBoxdepotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SharingOfTrainingLebelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.オプションToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LangChange_Japanese = New System.Windows.Forms.ToolStripMenuItem()
        Me.LangChange_English = New System.Windows.Forms.ToolStripMenuItem()
        Me.LangChange_Chinese = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnDisplayFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToAppSizePos = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrustSyncSw = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.APManageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuInfomation = New System.Windows.Forms.ToolStripMenuItem()
        Me.TargetBulk = New System.Windows.Forms.Button()
        Me.OperatorFilterButton = New System.Windows.Forms.Button()
        Me.SortResetButton = New System.Windows.Forms.Button()
        Me.FilterResetButton = New System.Windows.Forms.Button()
        Me.GlobalServer = New System.Windows.Forms.Label()
        Me.ChinaServer = New System.Windows.Forms.Label()
        Me.GlobalOperators = New System.Windows.Forms.Label()
        Me.ChinaOperators = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PossessionCount = New System.Windows.Forms.Label()
        Me.GrobalRate = New System.Windows.Forms.Label()
        Me.ChinaRate = New System.Windows.Forms.Label()
        Me.PossRate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NotPossessionSW = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ScheduleTime = New System.Windows.Forms.Label()
        Me.DoneTime = New System.Windows.Forms.Label()
        Me.TrainingProgress = New System.Windows.Forms.ProgressBar()
        Me.EventPlanEnableSw = New System.Windows.Forms.CheckBox()
        Me.GroupSelect = New System.Windows.Forms.Button()
        Me.OperatorGridView = New Arknights_GlowObjective.CustomHeaderDataGridView()
        Me.defaultSort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.コード = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.レアリティ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.オペレータ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.潜在 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.信頼度 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.逆理演算 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.現在昇進 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標昇進 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在レベル = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標レベル = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在スキル = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標スキル = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在特化1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標特化1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在特化2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標特化2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在特化3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標特化3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在モジュールX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標モジュールX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在モジュールY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標モジュールY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在モジュールD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標モジュールD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.現在モジュールA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.目標モジュールA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.グループ = New System.Windows.Forms.DataGridViewComboBoxColumn()
        CType(Me.MaterialGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.OperatorGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MaterialGridView
        '
        Me.MaterialGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaterialGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.MaterialGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MaterialGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.matedefSort, Me.MaterialID, Me.MaterialName, Me.所持数, Me.加工割合, Me.必要数, Me.加工反映, Me.不足数, Me.余り})
        Me.MaterialGridView.Location = New System.Drawing.Point(957, 92)
        Me.MaterialGridView.Name = "MaterialGridView"
        Me.MaterialGridView.RowTemplate.Height = 21
        Me.MaterialGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MaterialGridView.Size = New System.Drawing.Size(438, 520)
        Me.MaterialGridView.TabIndex = 0
        '
        'matedefSort
        '
        Me.matedefSort.HeaderText = "matedefSort"
        Me.matedefSort.Name = "matedefSort"
        Me.matedefSort.ReadOnly = True
        Me.matedefSort.Visible = False
        '
        'MaterialID
        '
        Me.MaterialID.HeaderText = "mateID"
        Me.MaterialID.Name = "MaterialID"
        Me.MaterialID.ReadOnly = True
        Me.MaterialID.Visible = False
        '
        'MaterialName
        '
        Me.MaterialName.HeaderText = "素材名"
        Me.MaterialName.Name = "MaterialName"
        Me.MaterialName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.MaterialName.Width = 108
        '
        '所持数
        '
        Me.所持数.HeaderText = "所持数"
        Me.所持数.Name = "所持数"
        Me.所持数.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.所持数.Width = 65
        '
        '加工割合
        '
        Me.加工割合.HeaderText = "加工割合"
        Me.加工割合.Name = "加工割合"
        Me.加工割合.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.加工割合.Width = 38
        '
        '必要数
        '
        Me.必要数.HeaderText = "必要数"
        Me.必要数.Name = "必要数"
        Me.必要数.ReadOnly = True
        Me.必要数.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.必要数.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.必要数.Width = 38
        '
        '加工反映
        '
        Me.加工反映.HeaderText = "加工反映"
        Me.加工反映.Name = "加工反映"
        Me.加工反映.ReadOnly = True
        Me.加工反映.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.加工反映.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.加工反映.Width = 38
        '
        '不足数
        '
        Me.不足数.HeaderText = "不足数"
        Me.不足数.Name = "不足数"
        Me.不足数.ReadOnly = True
        Me.不足数.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.不足数.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.不足数.Width = 65
        '
        '余り
        '
        Me.余り.HeaderText = "余り"
        Me.余り.Name = "余り"
        Me.余り.ReadOnly = True
        Me.余り.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.余り.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.余り.Width = 65
        '
        'NotGlobalAlready
        '
        Me.NotGlobalAlready.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NotGlobalAlready.Location = New System.Drawing.Point(961, 39)
        Me.NotGlobalAlready.Name = "NotGlobalAlready"
        Me.NotGlobalAlready.Size = New System.Drawing.Size(361, 16)
        Me.NotGlobalAlready.TabIndex = 3
        Me.NotGlobalAlready.Text = "Not include the Global Server unimplemented operator in the calc."
        Me.NotGlobalAlready.UseVisualStyleBackColor = True
        '
        'SaveTimer
        '
        Me.SaveTimer.Interval = 180000
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileStripMenu, Me.ToolStripMenu, Me.オプションToolStripMenuItem, Me.MenuInfomation})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1399, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileStripMenu
        '
        Me.FileStripMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveStripMenu, Me.UpdateCheckToolStripMenuItem, Me.ExportStripMenu, Me.TargetInitialize, Me.DataClearStripMenu, Me.ExitStripMenu})
        Me.FileStripMenu.Name = "FileStripMenu"
        Me.FileStripMenu.Size = New System.Drawing.Size(37, 20)
        Me.FileStripMenu.Text = "File"
        '
        'SaveStripMenu
        '
        Me.SaveStripMenu.Name = "SaveStripMenu"
        Me.SaveStripMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveStripMenu.Size = New System.Drawing.Size(152, 22)
        Me.SaveStripMenu.Text = "Save"
        '
        'UpdateCheckToolStripMenuItem
        '
        Me.UpdateCheckToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MainToolToolStripMenuItem, Me.InputDataToolStripMenuItem})
        Me.UpdateCheckToolStripMenuItem.Name = "UpdateCheckToolStripMenuItem"
        Me.UpdateCheckToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UpdateCheckToolStripMenuItem.Text = "Update Check"
        '
        'MainToolToolStripMenuItem
        '
        Me.MainToolToolStripMenuItem.Name = "MainToolToolStripMenuItem"
        Me.MainToolToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.MainToolToolStripMenuItem.Text = "Main Tool"
        '
        'InputDataToolStripMenuItem
        '
        Me.InputDataToolStripMenuItem.Name = "InputDataToolStripMenuItem"
        Me.InputDataToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.InputDataToolStripMenuItem.Text = "Input Data"
        '
        'ExportStripMenu
        '
        Me.ExportStripMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PenStaOutput})
        Me.ExportStripMenu.Name = "ExportStripMenu"
        Me.ExportStripMenu.Size = New System.Drawing.Size(152, 22)
        Me.ExportStripMenu.Text = "Export"
        '
        'PenStaOutput
        '
        Me.PenStaOutput.Name = "PenStaOutput"
        Me.PenStaOutput.Size = New System.Drawing.Size(207, 22)
        Me.PenStaOutput.Text = "Penguin Statistics Format"
        '
        'TargetInitialize
        '
        Me.TargetInitialize.Name = "TargetInitialize"
        Me.TargetInitialize.Size = New System.Drawing.Size(152, 22)
        Me.TargetInitialize.Text = "Target Initialize"
        '
        'DataClearStripMenu
        '
        Me.DataClearStripMenu.Name = "DataClearStripMenu"
        Me.DataClearStripMenu.Size = New System.Drawing.Size(152, 22)
        Me.DataClearStripMenu.Text = "Data Clear"
        '
        'ExitStripMenu
        '
        Me.ExitStripMenu.Name = "ExitStripMenu"
        Me.ExitStripMenu.Size = New System.Drawing.Size(152, 22)
        Me.ExitStripMenu.Text = "Exit"
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OperatorNameSearchToolStripMenuItem, Me.EventItemPlanStripMenu, Me.CreateMaterialeTableForm, Me.GrowRegisterStripMenu, Me.MaterialRegiterStripMenu, Me.UsedMaterialsStripMenuItem, Me.PenguinStatisticsPageToolStripMenuItem, Me.ArknightsToolBoxdepotToolStripMenuItem, Me.SharingOfTrainingLebelToolStripMenuItem})
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(41, 20)
        Me.ToolStripMenu.Text = "Tool"
        '
        'OperatorNameSearchToolStripMenuItem
        '
        Me.OperatorNameSearchToolStripMenuItem.Name = "OperatorNameSearchToolStripMenuItem"
        Me.OperatorNameSearchToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.OperatorNameSearchToolStripMenuItem.Size = New System.Drawing.Size(379, 22)
        Me.OperatorNameSearchToolStripMenuItem.Text = "Operator Name Search"
        '
        'EventItemPlanStripMenu
        '
        Me.EventItemPlanStripMenu.Name = "EventItemPlanStripMenu"
        Me.EventItemPlanStripMenu.Size = New System.Drawing.Size(379, 22)
        Me.EventItemPlanStripMenu.Text = "Event Item Plan"
        '
        'CreateMaterialeTableForm
        '
        Me.CreateMaterialeTableForm.Name = "CreateMaterialeTableForm"
        Me.CreateMaterialeTableForm.Size = New System.Drawing.Size(379, 22)
        Me.CreateMaterialeTableForm.Text = "Material Processes"
        '
        'GrowRegisterStripMenu
        '
        Me.GrowRegisterStripMenu.Name = "GrowRegisterStripMenu"
        Me.GrowRegisterStripMenu.Size = New System.Drawing.Size(379, 22)
        Me.GrowRegisterStripMenu.Text = "Operator Grow Register"
        '
        'MaterialRegiterStripMenu
        '
        Me.MaterialRegiterStripMenu.Name = "MaterialRegiterStripMenu"
        Me.MaterialRegiterStripMenu.Size = New System.Drawing.Size(379, 22)
        Me.MaterialRegiterStripMenu.Text = "Material Drop&&Process Regiter"
        '
        'UsedMaterialsStripMenuItem
        '
        Me.UsedMaterialsStripMenuItem.Name = "UsedMaterialsStripMenuItem"
        Me.UsedMaterialsStripMenuItem.Size = New System.Drawing.Size(379, 22)
        Me.UsedMaterialsStripMenuItem.Text = "Do you remember how many materials you've used so far?"
        '
        'PenguinStatisticsPageToolStripMenuItem
        '
        Me.PenguinStatisticsPageToolStripMenuItem.Name = "PenguinStatisticsPageToolStripMenuItem"
        Me.PenguinStatisticsPageToolStripMenuItem.Size = New System.Drawing.Size(379, 22)
        Me.PenguinStatisticsPageToolStripMenuItem.Text = "Penguin Statistics Page"
        '
        'ArknightsToolBoxdepotToolStripMenuItem
        '
        Me.ArknightsToolBoxdepotToolStripMenuItem.Name = "ArknightsToolBoxdepotToolStripMenuItem"
        Me.ArknightsToolBoxdepotToolStripMenuItem.Size = New System.Drawing.Size(379, 22)
        Me.ArknightsToolBoxdepotToolStripMenuItem.Text = "Arknights Tool Box/depot"
        Me.ArknightsToolBoxdepotToolStripMenuItem.Visible = False
        '
        'SharingOfTrainingLebelToolStripMenuItem
        '
        Me.SharingOfTrainingLebelToolStripMenuItem.Name = "SharingOfTrainingLebelToolStripMenuItem"
        Me.SharingOfTrainingLebelToolStripMenuItem.Size = New System.Drawing.Size(379, 22)
        Me.SharingOfTrainingLebelToolStripMenuItem.Text = "Character Progress Sharing"
        '
        'オプションToolStripMenuItem
        '
        Me.オプションToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LanguageToolStripMenuItem, Me.ColumnDisplayFilter, Me.SaveToAppSizePos, Me.TrustSyncSw, Me.ColorToolStripMenuItem, Me.APManageToolStripMenuItem})
        Me.オプションToolStripMenuItem.Name = "オプションToolStripMenuItem"
        Me.オプションToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.オプションToolStripMenuItem.Text = "Option"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LangChange_Japanese, Me.LangChange_English, Me.LangChange_Chinese})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.LanguageToolStripMenuItem.Text = "Language"
        '
        'LangChange_Japanese
        '
        Me.LangChange_Japanese.Name = "LangChange_Japanese"
        Me.LangChange_Japanese.Size = New System.Drawing.Size(112, 22)
        Me.LangChange_Japanese.Text = "日本語"
        '
        'LangChange_English
        '
        Me.LangChange_English.Name = "LangChange_English"
        Me.LangChange_English.Size = New System.Drawing.Size(112, 22)
        Me.LangChange_English.Text = "English"
        '
        'LangChange_Chinese
        '
        Me.LangChange_Chinese.Name = "LangChange_Chinese"
        Me.LangChange_Chinese.Size = New System.Drawing.Size(112, 22)
        Me.LangChange_Chinese.Text = "中文"
        '
        'ColumnDisplayFilter
        '
        Me.ColumnDisplayFilter.Name = "ColumnDisplayFilter"
        Me.ColumnDisplayFilter.Size = New System.Drawing.Size(254, 22)
        Me.ColumnDisplayFilter.Text = "Column Display Filter"
        '
        'SaveToAppSizePos
        '
        Me.SaveToAppSizePos.Checked = True
        Me.SaveToAppSizePos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SaveToAppSizePos.Name = "SaveToAppSizePos"
        Me.SaveToAppSizePos.Size = New System.Drawing.Size(254, 22)
        Me.SaveToAppSizePos.Text = "Save to Application Size＆Position"
        '
        'TrustSyncSw
        '
        Me.TrustSyncSw.Checked = True
        Me.TrustSyncSw.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TrustSyncSw.Name = "TrustSyncSw"
        Me.TrustSyncSw.Size = New System.Drawing.Size(254, 22)
        Me.TrustSyncSw.Text = "Trust Sync"
        '
        'ColorToolStripMenuItem
        '
        Me.ColorToolStripMenuItem.Enabled = False
        Me.ColorToolStripMenuItem.Name = "ColorToolStripMenuItem"
        Me.ColorToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ColorToolStripMenuItem.Text = "Color"
        Me.ColorToolStripMenuItem.Visible = False
        '
        'APManageToolStripMenuItem
        '
        Me.APManageToolStripMenuItem.Name = "APManageToolStripMenuItem"
        Me.APManageToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.APManageToolStripMenuItem.Text = "AP Manage"
        Me.APManageToolStripMenuItem.Visible = False
        '
        'MenuInfomation
        '
        Me.MenuInfomation.Name = "MenuInfomation"
        Me.MenuInfomation.Size = New System.Drawing.Size(81, 20)
        Me.MenuInfomation.Text = "Information"
        '
        'TargetBulk
        '
        Me.TargetBulk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TargetBulk.Location = New System.Drawing.Point(667, 35)
        Me.TargetBulk.Name = "TargetBulk"
        Me.TargetBulk.Size = New System.Drawing.Size(144, 23)
        Me.TargetBulk.TabIndex = 7
        Me.TargetBulk.Text = "Target All Input"
        Me.TargetBulk.UseVisualStyleBackColor = True
        '
        'OperatorFilterButton
        '
        Me.OperatorFilterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OperatorFilterButton.Location = New System.Drawing.Point(817, 35)
        Me.OperatorFilterButton.Name = "OperatorFilterButton"
        Me.OperatorFilterButton.Size = New System.Drawing.Size(123, 23)
        Me.OperatorFilterButton.TabIndex = 7
        Me.OperatorFilterButton.Text = "Filter"
        Me.OperatorFilterButton.UseVisualStyleBackColor = True
        '
        'SortResetButton
        '
        Me.SortResetButton.Location = New System.Drawing.Point(12, 53)
        Me.SortResetButton.Name = "SortResetButton"
        Me.SortResetButton.Size = New System.Drawing.Size(82, 23)
        Me.SortResetButton.TabIndex = 7
        Me.SortResetButton.Text = "Sort Reset"
        Me.SortResetButton.UseVisualStyleBackColor = True
        '
        'FilterResetButton
        '
        Me.FilterResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterResetButton.Location = New System.Drawing.Point(817, 6)
        Me.FilterResetButton.Name = "FilterResetButton"
        Me.FilterResetButton.Size = New System.Drawing.Size(123, 23)
        Me.FilterResetButton.TabIndex = 7
        Me.FilterResetButton.Text = "Filter Reset"
        Me.FilterResetButton.UseVisualStyleBackColor = True
        '
        'GlobalServer
        '
        Me.GlobalServer.Location = New System.Drawing.Point(113, 48)
        Me.GlobalServer.Name = "GlobalServer"
        Me.GlobalServer.Size = New System.Drawing.Size(80, 14)
        Me.GlobalServer.TabIndex = 2
        Me.GlobalServer.Text = "Global Server :"
        Me.GlobalServer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChinaServer
        '
        Me.ChinaServer.Location = New System.Drawing.Point(113, 66)
        Me.ChinaServer.Name = "ChinaServer"
        Me.ChinaServer.Size = New System.Drawing.Size(80, 14)
        Me.ChinaServer.TabIndex = 2
        Me.ChinaServer.Text = "China Server :"
        Me.ChinaServer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GlobalOperators
        '
        Me.GlobalOperators.Location = New System.Drawing.Point(227, 49)
        Me.GlobalOperators.Name = "GlobalOperators"
        Me.GlobalOperators.Size = New System.Drawing.Size(23, 12)
        Me.GlobalOperators.TabIndex = 2
        Me.GlobalOperators.Text = "170"
        Me.GlobalOperators.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChinaOperators
        '
        Me.ChinaOperators.Location = New System.Drawing.Point(227, 67)
        Me.ChinaOperators.Name = "ChinaOperators"
        Me.ChinaOperators.Size = New System.Drawing.Size(23, 12)
        Me.ChinaOperators.TabIndex = 2
        Me.ChinaOperators.Text = "170"
        Me.ChinaOperators.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(219, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "/"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(219, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "/"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PossessionCount
        '
        Me.PossessionCount.Location = New System.Drawing.Point(194, 58)
        Me.PossessionCount.Name = "PossessionCount"
        Me.PossessionCount.Size = New System.Drawing.Size(23, 12)
        Me.PossessionCount.TabIndex = 2
        Me.PossessionCount.Text = "170"
        Me.PossessionCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrobalRate
        '
        Me.GrobalRate.Location = New System.Drawing.Point(258, 48)
        Me.GrobalRate.Name = "GrobalRate"
        Me.GrobalRate.Size = New System.Drawing.Size(23, 12)
        Me.GrobalRate.TabIndex = 2
        Me.GrobalRate.Text = "100"
        Me.GrobalRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChinaRate
        '
        Me.ChinaRate.Location = New System.Drawing.Point(258, 67)
        Me.ChinaRate.Name = "ChinaRate"
        Me.ChinaRate.Size = New System.Drawing.Size(23, 12)
        Me.ChinaRate.TabIndex = 2
        Me.ChinaRate.Text = "100"
        Me.ChinaRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PossRate
        '
        Me.PossRate.Location = New System.Drawing.Point(131, 29)
        Me.PossRate.Name = "PossRate"
        Me.PossRate.Size = New System.Drawing.Size(139, 14)
        Me.PossRate.TabIndex = 2
        Me.PossRate.Text = "Operator Possession Rate"
        Me.PossRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(253, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(9, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "("
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(253, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(9, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "("
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(281, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "%)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(281, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(15, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "%)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NotPossessionSW
        '
        Me.NotPossessionSW.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NotPossessionSW.AutoSize = True
        Me.NotPossessionSW.Location = New System.Drawing.Point(1120, 10)
        Me.NotPossessionSW.Name = "NotPossessionSW"
        Me.NotPossessionSW.Size = New System.Drawing.Size(267, 16)
        Me.NotPossessionSW.TabIndex = 3
        Me.NotPossessionSW.Text = "Not include unpossessing operators in the calc."
        Me.NotPossessionSW.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ScheduleTime)
        Me.Panel1.Controls.Add(Me.DoneTime)
        Me.Panel1.Controls.Add(Me.TrainingProgress)
        Me.Panel1.Controls.Add(Me.EventPlanEnableSw)
        Me.Panel1.Controls.Add(Me.GroupSelect)
        Me.Panel1.Controls.Add(Me.FilterResetButton)
        Me.Panel1.Controls.Add(Me.TargetBulk)
        Me.Panel1.Controls.Add(Me.OperatorFilterButton)
        Me.Panel1.Controls.Add(Me.NotPossessionSW)
        Me.Panel1.Controls.Add(Me.NotGlobalAlready)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1399, 68)
        Me.Panel1.TabIndex = 8
        '
        'ScheduleTime
        '
        Me.ScheduleTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScheduleTime.AutoSize = True
        Me.ScheduleTime.Location = New System.Drawing.Point(710, 11)
        Me.ScheduleTime.Name = "ScheduleTime"
        Me.ScheduleTime.Size = New System.Drawing.Size(111, 12)
        Me.ScheduleTime.TabIndex = 10
        Me.ScheduleTime.Text = "→ MM/dd HH:mm:ss"
        Me.ScheduleTime.Visible = False
        '
        'DoneTime
        '
        Me.DoneTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DoneTime.AutoSize = True
        Me.DoneTime.Location = New System.Drawing.Point(665, 11)
        Me.DoneTime.Name = "DoneTime"
        Me.DoneTime.Size = New System.Drawing.Size(55, 12)
        Me.DoneTime.TabIndex = 10
        Me.DoneTime.Text = "HH:mm:ss"
        Me.DoneTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DoneTime.Visible = False
        '
        'TrainingProgress
        '
        Me.TrainingProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrainingProgress.Location = New System.Drawing.Point(299, 6)
        Me.TrainingProgress.Name = "TrainingProgress"
        Me.TrainingProgress.Size = New System.Drawing.Size(512, 23)
        Me.TrainingProgress.TabIndex = 9
        Me.TrainingProgress.Visible = False
        '
        'EventPlanEnableSw
        '
        Me.EventPlanEnableSw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EventPlanEnableSw.AutoSize = True
        Me.EventPlanEnableSw.Location = New System.Drawing.Point(1362, 40)
        Me.EventPlanEnableSw.Name = "EventPlanEnableSw"
        Me.EventPlanEnableSw.Size = New System.Drawing.Size(15, 14)
        Me.EventPlanEnableSw.TabIndex = 8
        Me.EventPlanEnableSw.UseVisualStyleBackColor = True
        Me.EventPlanEnableSw.Visible = False
        '
        'GroupSelect
        '
        Me.GroupSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSelect.Location = New System.Drawing.Point(957, 6)
        Me.GroupSelect.Name = "GroupSelect"
        Me.GroupSelect.Size = New System.Drawing.Size(92, 23)
        Me.GroupSelect.TabIndex = 7
        Me.GroupSelect.Text = "Group Select"
        Me.GroupSelect.UseVisualStyleBackColor = True
        '
        'OperatorGridView
        '
        Me.OperatorGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OperatorGridView.BackgroundColor = System.Drawing.SystemColors.Control
        Me.OperatorGridView.ColumnHeaderBorderStyle = Arknights_GlowObjective.CustomHeaderDataGridView.HeaderCellBorderStyle.DoubleLine
        Me.OperatorGridView.ColumnHeaderRowCount = 2
        Me.OperatorGridView.ColumnHeaderRowHeight = 17
        Me.OperatorGridView.ColumnHeadersHeight = 36
        Me.OperatorGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.OperatorGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.defaultSort, Me.コード, Me.レアリティ, Me.オペレータ, Me.潜在, Me.信頼度, Me.逆理演算, Me.現在昇進, Me.目標昇進, Me.現在レベル, Me.目標レベル, Me.現在スキル, Me.目標スキル, Me.現在特化1, Me.目標特化1, Me.現在特化2, Me.目標特化2, Me.現在特化3, Me.目標特化3, Me.現在モジュールX, Me.目標モジュールX, Me.現在モジュールY, Me.目標モジュールY, Me.現在モジュールD, Me.目標モジュールD, Me.現在モジュールA, Me.目標モジュールA, Me.グループ})
        Me.OperatorGridView.Location = New System.Drawing.Point(0, 92)
        Me.OperatorGridView.Name = "OperatorGridView"
        Me.OperatorGridView.RowTemplate.Height = 21
        Me.OperatorGridView.Size = New System.Drawing.Size(940, 520)
        Me.OperatorGridView.TabIndex = 6
        '
        'defaultSort
        '
        Me.defaultSort.HeaderText = "defaultSort"
        Me.defaultSort.Name = "defaultSort"
        Me.defaultSort.ReadOnly = True
        Me.defaultSort.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.defaultSort.Visible = False
        '
        'コード
        '
        Me.コード.HeaderText = "コード"
        Me.コード.Name = "コード"
        Me.コード.ReadOnly = True
        Me.コード.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.コード.Width = 35
        '
        'レアリティ
        '
        Me.レアリティ.HeaderText = "レア"
        Me.レアリティ.Name = "レアリティ"
        Me.レアリティ.ReadOnly = True
        Me.レアリティ.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.レアリティ.Visible = False
        Me.レアリティ.Width = 30
        '
        'オペレータ
        '
        Me.オペレータ.HeaderText = "オペレータ"
        Me.オペレータ.Name = "オペレータ"
        Me.オペレータ.ReadOnly = True
        Me.オペレータ.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        '潜在
        '
        Me.潜在.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.潜在.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.潜在.HeaderText = "潜在"
        Me.潜在.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6"})
        Me.潜在.Name = "潜在"
        Me.潜在.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.潜在.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.潜在.Width = 35
        '
        '信頼度
        '
        Me.信頼度.HeaderText = "信頼度"
        Me.信頼度.MaxInputLength = 50
        Me.信頼度.Name = "信頼度"
        Me.信頼度.Width = 35
        '
        '逆理演算
        '
        Me.逆理演算.HeaderText = "逆理演算"
        Me.逆理演算.Name = "逆理演算"
        Me.逆理演算.ReadOnly = True
        Me.逆理演算.Width = 35
        '
        '現在昇進
        '
        Me.現在昇進.HeaderText = "現在昇進"
        Me.現在昇進.Name = "現在昇進"
        Me.現在昇進.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在昇進.Width = 35
        '
        '目標昇進
        '
        Me.目標昇進.HeaderText = "目標昇進"
        Me.目標昇進.Name = "目標昇進"
        Me.目標昇進.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標昇進.Width = 35
        '
        '現在レベル
        '
        Me.現在レベル.HeaderText = "現在レベル"
        Me.現在レベル.Name = "現在レベル"
        Me.現在レベル.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在レベル.Width = 35
        '
        '目標レベル
        '
        Me.目標レベル.HeaderText = "目標レベル"
        Me.目標レベル.Name = "目標レベル"
        Me.目標レベル.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標レベル.Width = 35
        '
        '現在スキル
        '
        Me.現在スキル.HeaderText = "現在スキル"
        Me.現在スキル.Name = "現在スキル"
        Me.現在スキル.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在スキル.Width = 35
        '
        '目標スキル
        '
        Me.目標スキル.HeaderText = "目標スキル"
        Me.目標スキル.Name = "目標スキル"
        Me.目標スキル.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標スキル.Width = 35
        '
        '現在特化1
        '
        Me.現在特化1.HeaderText = "現在S1特化"
        Me.現在特化1.Name = "現在特化1"
        Me.現在特化1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在特化1.Width = 35
        '
        '目標特化1
        '
        Me.目標特化1.HeaderText = "目標S1特化"
        Me.目標特化1.Name = "目標特化1"
        Me.目標特化1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標特化1.Width = 35
        '
        '現在特化2
        '
        Me.現在特化2.HeaderText = "現在S2特化"
        Me.現在特化2.Name = "現在特化2"
        Me.現在特化2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在特化2.Width = 35
        '
        '目標特化2
        '
        Me.目標特化2.HeaderText = "目標S2特化"
        Me.目標特化2.Name = "目標特化2"
        Me.目標特化2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標特化2.Width = 35
        '
        '現在特化3
        '
        Me.現在特化3.HeaderText = "現在S3特化"
        Me.現在特化3.Name = "現在特化3"
        Me.現在特化3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在特化3.Width = 35
        '
        '目標特化3
        '
        Me.目標特化3.HeaderText = "目標S3特化"
        Me.目標特化3.Name = "目標特化3"
        Me.目標特化3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標特化3.Width = 35
        '
        '現在モジュールX
        '
        Me.現在モジュールX.HeaderText = "現在モジュールX"
        Me.現在モジュールX.Name = "現在モジュールX"
        Me.現在モジュールX.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在モジュールX.Width = 35
        '
        '目標モジュールX
        '
        Me.目標モジュールX.HeaderText = "目標モジュールX"
        Me.目標モジュールX.Name = "目標モジュールX"
        Me.目標モジュールX.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標モジュールX.Width = 35
        '
        '現在モジュールY
        '
        Me.現在モジュールY.HeaderText = "現在モジュールY"
        Me.現在モジュールY.Name = "現在モジュールY"
        Me.現在モジュールY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在モジュールY.Width = 35
        '
        '目標モジュールY
        '
        Me.目標モジュールY.HeaderText = "目標モジュールY"
        Me.目標モジュールY.Name = "目標モジュールY"
        Me.目標モジュールY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標モジュールY.Width = 35
        '
        '現在モジュールD
        '
        Me.現在モジュールD.HeaderText = "現在モジュールD"
        Me.現在モジュールD.Name = "現在モジュールD"
        Me.現在モジュールD.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在モジュールD.Width = 35
        '
        '目標モジュールD
        '
        Me.目標モジュールD.HeaderText = "目標モジュールD"
        Me.目標モジュールD.Name = "目標モジュールD"
        Me.目標モジュールD.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標モジュールD.Width = 35
        '
        '現在モジュールA
        '
        Me.現在モジュールA.HeaderText = "現在モジュールA"
        Me.現在モジュールA.Name = "現在モジュールA"
        Me.現在モジュールA.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.現在モジュールA.Width = 35
        '
        '目標モジュールA
        '
        Me.目標モジュールA.HeaderText = "目標モジュールA"
        Me.目標モジュールA.Name = "目標モジュールA"
        Me.目標モジュールA.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.目標モジュールA.Width = 35
        '
        'グループ
        '
        Me.グループ.HeaderText = "グループ"
        Me.グループ.Items.AddRange(New Object() {"-", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K"})
        Me.グループ.Name = "グループ"
        Me.グループ.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.グループ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.グループ.Width = 50
        '
        'OperatorManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1399, 612)
        Me.Controls.Add(Me.MaterialGridView)
        Me.Controls.Add(Me.OperatorGridView)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SortResetButton)
        Me.Controls.Add(Me.ChinaServer)
        Me.Controls.Add(Me.PossessionCount)
        Me.Controls.Add(Me.ChinaOperators)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ChinaRate)
        Me.Controls.Add(Me.GrobalRate)
        Me.Controls.Add(Me.GlobalOperators)
        Me.Controls.Add(Me.GlobalServer)
        Me.Controls.Add(Me.PossRate)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1415, 0)
        Me.MinimumSize = New System.Drawing.Size(1085, 39)
        Me.Name = "OperatorManagement"
        Me.Text = "Operator Management Tool"
        CType(Me.MaterialGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.OperatorGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
