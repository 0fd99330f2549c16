Partial Class FA_ITE_FA
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MAIN = New System.Windows.Forms.MenuStrip()
        Me.M_NEW = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_SAVE = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_DELETE = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_COPY = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_COPY_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_COPY_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_KEY = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_ATTACH = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_IMPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_EXPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MS_CLOSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.CTMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CTMS_ATTACH = New System.Windows.Forms.ToolStripMenuItem()
        Me.CTMS_OPEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.CTMS_REMOVE = New System.Windows.Forms.ToolStripMenuItem()
        Me.L_ID = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.T_ID = New System.Windows.Forms.TextBox()
        Me.B_ID = New System.Windows.Forms.Button()
        Me.B_F = New System.Windows.Forms.Button()
        Me.B_P = New System.Windows.Forms.Button()
        Me.B_N = New System.Windows.Forms.Button()
        Me.B_L = New System.Windows.Forms.Button()
        Me.C_PREFIX = New System.Windows.Forms.ComboBox()
        Me.K_INC = New System.Windows.Forms.CheckBox()
        Me.L_NAME_EN = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.T_NAME_EN = New System.Windows.Forms.TextBox()
        Me.L_NAME_KH = New System.Windows.Forms.Label()
        Me.T_NAME_KH = New System.Windows.Forms.TextBox()
        Me.L_ITE_GRO = New System.Windows.Forms.Label()
        Me.T_ITE_GRO = New System.Windows.Forms.TextBox()
        Me.B_ITE_GRO = New System.Windows.Forms.Button()
        Me.L_UOM = New System.Windows.Forms.Label()
        Me.T_UOM = New System.Windows.Forms.TextBox()
        Me.B_UOM = New System.Windows.Forms.Button()
        Me.P_PIC = New System.Windows.Forms.PictureBox()
        Me.TC = New System.Windows.Forms.TabControl()
        Me.TP1 = New System.Windows.Forms.TabPage()
        Me.TP8 = New System.Windows.Forms.TabPage()
        Me.TP11 = New System.Windows.Forms.TabPage()
        Me.TP9 = New System.Windows.Forms.TabPage()
        Me.TP5 = New System.Windows.Forms.TabPage()
        Me.TP6 = New System.Windows.Forms.TabPage()
        Me.TP7 = New System.Windows.Forms.TabPage()
        Me.L_VEN = New System.Windows.Forms.Label()
        Me.T_VEN = New System.Windows.Forms.TextBox()
        Me.B_VEN = New System.Windows.Forms.Button()
        Me.L_ITEM_CODE = New System.Windows.Forms.Label()
        Me.T_ITEM_CODE = New System.Windows.Forms.TextBox()
        Me.L_BARCODE = New System.Windows.Forms.Label()
        Me.T_BARCODE = New System.Windows.Forms.TextBox()
        Me.L_DESC = New System.Windows.Forms.Label()
        Me.T_DESC = New System.Windows.Forms.TextBox()
        Me.L_DESC_PUR = New System.Windows.Forms.Label()
        Me.T_DESC_PUR = New System.Windows.Forms.TextBox()
        Me.L_DESC_SAL = New System.Windows.Forms.Label()
        Me.T_DESC_SAL = New System.Windows.Forms.TextBox()
        Me.L_ORDER_PT = New System.Windows.Forms.Label()
        Me.T_ORDER_PT = New System.Windows.Forms.TextBox()
        Me.L_ORDER_QTY = New System.Windows.Forms.Label()
        Me.T_ORDER_QTY = New System.Windows.Forms.TextBox()
        Me.K_VAT = New System.Windows.Forms.CheckBox()
        Me.K_WHT = New System.Windows.Forms.CheckBox()
        Me.K_SCT = New System.Windows.Forms.CheckBox()
        Me.L_LOCATION = New System.Windows.Forms.Label()
        Me.T_LOCATION = New System.Windows.Forms.TextBox()
        Me.L_PO = New System.Windows.Forms.Label()
        Me.T_PO = New System.Windows.Forms.TextBox()
        Me.L_SERIAL = New System.Windows.Forms.Label()
        Me.T_SERIAL = New System.Windows.Forms.TextBox()
        Me.L_EXPIRY = New System.Windows.Forms.Label()
        Me.D_EXPIRY = New System.Windows.Forms.DateTimePicker()
        Me.K_USED = New System.Windows.Forms.CheckBox()
        Me.L_IC = New System.Windows.Forms.Label()
        Me.T_IC = New System.Windows.Forms.TextBox()
        Me.B_IC = New System.Windows.Forms.Button()
        Me.T_IC_NAME = New System.Windows.Forms.TextBox()
        Me.L_AD = New System.Windows.Forms.Label()
        Me.T_AD = New System.Windows.Forms.TextBox()
        Me.B_AD = New System.Windows.Forms.Button()
        Me.T_AD_NAME = New System.Windows.Forms.TextBox()
        Me.L_DE = New System.Windows.Forms.Label()
        Me.T_DE = New System.Windows.Forms.TextBox()
        Me.B_DE = New System.Windows.Forms.Button()
        Me.T_DE_NAME = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.C_LIST1 = New System.Windows.Forms.CheckedListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DGV4 = New CustomClass.CustomDataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.C_STATUS = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.C_RANGE = New System.Windows.Forms.ComboBox()
        Me.L_DRF = New System.Windows.Forms.Label()
        Me.D_DF = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.D_DT = New System.Windows.Forms.DateTimePicker()
        Me.B_SEARCH = New System.Windows.Forms.Button()
        Me.DGV5 = New CustomClass.CustomDataGridView()
        Me.DGV5_LOCATION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV5_QTY_OH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV5_BALANCE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV7 = New CustomClass.CustomDataGridView()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.C_LIST2 = New System.Windows.Forms.CheckedListBox()
        Me.DGV6 = New CustomClass.CustomDataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.T_LOC = New System.Windows.Forms.TextBox()
        Me.B_LOC = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.C_RANGE1 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.D_DF1 = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.D_DT1 = New System.Windows.Forms.DateTimePicker()
        Me.B_SEARCH1 = New System.Windows.Forms.Button()
        Me.MAIN.SuspendLayout()
        Me.CTMS.SuspendLayout()
        CType(Me.P_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TC.SuspendLayout()
        Me.TP1.SuspendLayout()
        Me.TP8.SuspendLayout()
        Me.TP11.SuspendLayout()
        Me.TP9.SuspendLayout()
        Me.TP5.SuspendLayout()
        Me.TP6.SuspendLayout()
        Me.TP7.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DGV4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DGV6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MAIN
        '
        Me.MAIN.AllowMerge = False
        Me.MAIN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_NEW, Me.M_SAVE, Me.M_DELETE, Me.M_COPY, Me.M_KEY, Me.M_ATTACH, Me.M_IMPORT, Me.M_EXPORT, Me.MS_CLOSE})
        Me.MAIN.Location = New System.Drawing.Point(0, 0)
        Me.MAIN.Name = "MAIN"
        Me.MAIN.Size = New System.Drawing.Size(900, 24)
        Me.MAIN.TabIndex = 0
        '
        'M_NEW
        '
        Me.M_NEW.Name = "M_NEW"
        Me.M_NEW.Text = "New"
        '
        'M_SAVE
        '
        Me.M_SAVE.Name = "M_SAVE"
        Me.M_SAVE.Text = "Save"
        '
        'M_DELETE
        '
        Me.M_DELETE.Name = "M_DELETE"
        Me.M_DELETE.Text = "Delete"
        '
        'M_COPY
        '
        Me.M_COPY.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_COPY_1, Me.M_COPY_2})
        Me.M_COPY.Name = "M_COPY"
        Me.M_COPY.Text = "Copy"
        '
        'M_COPY_1
        '
        Me.M_COPY_1.Name = "M_COPY_1"
        Me.M_COPY_1.Text = "Copy as Template"
        '
        'M_COPY_2
        '
        Me.M_COPY_2.Name = "M_COPY_2"
        Me.M_COPY_2.Text = "Copy from Template"
        '
        'M_KEY
        '
        Me.M_KEY.Name = "M_KEY"
        Me.M_KEY.Text = "Change Key"
        '
        'M_ATTACH
        '
        Me.M_ATTACH.Name = "M_ATTACH"
        Me.M_ATTACH.Text = "Attachment"
        '
        'M_IMPORT
        '
        Me.M_IMPORT.Name = "M_IMPORT"
        Me.M_IMPORT.Text = "Import"
        '
        'M_EXPORT
        '
        Me.M_EXPORT.Name = "M_EXPORT"
        Me.M_EXPORT.Text = "Export"
        '
        'MS_CLOSE
        '
        Me.MS_CLOSE.Name = "MS_CLOSE"
        Me.MS_CLOSE.Text = "Close"
        '
        'CTMS
        '
        Me.CTMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CTMS_ATTACH, Me.CTMS_OPEN, Me.CTMS_REMOVE})
        Me.CTMS.Name = "CTMS"
        Me.CTMS.Size = New System.Drawing.Size(120, 70)
        '
        'CTMS_ATTACH
        '
        Me.CTMS_ATTACH.Name = "CTMS_ATTACH"
        Me.CTMS_ATTACH.Text = "Attach"
        '
        'CTMS_OPEN
        '
        Me.CTMS_OPEN.Name = "CTMS_OPEN"
        Me.CTMS_OPEN.Text = "Open"
        '
        'CTMS_REMOVE
        '
        Me.CTMS_REMOVE.Name = "CTMS_REMOVE"
        Me.CTMS_REMOVE.Text = "Remove"
        '
        'L_ID
        '
        Me.L_ID.Location = New System.Drawing.Point(12, 32)
        Me.L_ID.Name = "L_ID"
        Me.L_ID.Size = New System.Drawing.Size(110, 23)
        Me.L_ID.Text = "Asset Code"
        Me.L_ID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(124, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(2, 23)
        '
        'T_ID
        '
        Me.T_ID.Location = New System.Drawing.Point(128, 32)
        Me.T_ID.Name = "T_ID"
        Me.T_ID.Size = New System.Drawing.Size(170, 23)
        Me.T_ID.TabIndex = 1
        '
        'B_ID
        '
        Me.B_ID.Location = New System.Drawing.Point(300, 32)
        Me.B_ID.Name = "B_ID"
        Me.B_ID.Size = New System.Drawing.Size(24, 23)
        Me.B_ID.TabStop = False
        Me.B_ID.Text = "..."
        Me.B_ID.UseVisualStyleBackColor = True
        '
        'B_F
        '
        Me.B_F.Location = New System.Drawing.Point(332, 32)
        Me.B_F.Name = "B_F"
        Me.B_F.Size = New System.Drawing.Size(30, 23)
        Me.B_F.TabStop = False
        Me.B_F.Text = "|<"
        Me.B_F.UseVisualStyleBackColor = True
        '
        'B_P
        '
        Me.B_P.Location = New System.Drawing.Point(364, 32)
        Me.B_P.Name = "B_P"
        Me.B_P.Size = New System.Drawing.Size(30, 23)
        Me.B_P.TabStop = False
        Me.B_P.Text = "<"
        Me.B_P.UseVisualStyleBackColor = True
        '
        'B_N
        '
        Me.B_N.Location = New System.Drawing.Point(396, 32)
        Me.B_N.Name = "B_N"
        Me.B_N.Size = New System.Drawing.Size(30, 23)
        Me.B_N.TabStop = False
        Me.B_N.Text = ">"
        Me.B_N.UseVisualStyleBackColor = True
        '
        'B_L
        '
        Me.B_L.Location = New System.Drawing.Point(428, 32)
        Me.B_L.Name = "B_L"
        Me.B_L.Size = New System.Drawing.Size(30, 23)
        Me.B_L.TabStop = False
        Me.B_L.Text = ">|"
        Me.B_L.UseVisualStyleBackColor = True
        '
        'C_PREFIX
        '
        Me.C_PREFIX.FormattingEnabled = True
        Me.C_PREFIX.Location = New System.Drawing.Point(470, 32)
        Me.C_PREFIX.Name = "C_PREFIX"
        Me.C_PREFIX.Size = New System.Drawing.Size(120, 23)
        Me.C_PREFIX.TabIndex = 2
        '
        'K_INC
        '
        Me.K_INC.AutoSize = True
        Me.K_INC.Location = New System.Drawing.Point(606, 34)
        Me.K_INC.Name = "K_INC"
        Me.K_INC.Size = New System.Drawing.Size(80, 19)
        Me.K_INC.TabIndex = 3
        Me.K_INC.Text = "Inactive"
        Me.K_INC.UseVisualStyleBackColor = True
        '
        'L_NAME_EN
        '
        Me.L_NAME_EN.Location = New System.Drawing.Point(12, 61)
        Me.L_NAME_EN.Name = "L_NAME_EN"
        Me.L_NAME_EN.Size = New System.Drawing.Size(110, 23)
        Me.L_NAME_EN.Text = "Asset Name"
        Me.L_NAME_EN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(124, 61)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(2, 23)
        '
        'T_NAME_EN
        '
        Me.T_NAME_EN.Location = New System.Drawing.Point(128, 61)
        Me.T_NAME_EN.Name = "T_NAME_EN"
        Me.T_NAME_EN.Size = New System.Drawing.Size(620, 23)
        Me.T_NAME_EN.TabIndex = 4
        '
        'L_NAME_KH
        '
        Me.L_NAME_KH.Location = New System.Drawing.Point(12, 90)
        Me.L_NAME_KH.Name = "L_NAME_KH"
        Me.L_NAME_KH.Size = New System.Drawing.Size(110, 23)
        Me.L_NAME_KH.Text = "Name (Other)"
        Me.L_NAME_KH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_NAME_KH
        '
        Me.T_NAME_KH.Location = New System.Drawing.Point(128, 90)
        Me.T_NAME_KH.Name = "T_NAME_KH"
        Me.T_NAME_KH.Size = New System.Drawing.Size(620, 23)
        Me.T_NAME_KH.TabIndex = 5
        '
        'L_ITE_GRO
        '
        Me.L_ITE_GRO.Location = New System.Drawing.Point(12, 119)
        Me.L_ITE_GRO.Name = "L_ITE_GRO"
        Me.L_ITE_GRO.Size = New System.Drawing.Size(110, 23)
        Me.L_ITE_GRO.Text = "Asset Group"
        Me.L_ITE_GRO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_ITE_GRO
        '
        Me.T_ITE_GRO.Location = New System.Drawing.Point(128, 119)
        Me.T_ITE_GRO.Name = "T_ITE_GRO"
        Me.T_ITE_GRO.Size = New System.Drawing.Size(170, 23)
        Me.T_ITE_GRO.TabIndex = 6
        '
        'B_ITE_GRO
        '
        Me.B_ITE_GRO.Location = New System.Drawing.Point(300, 119)
        Me.B_ITE_GRO.Name = "B_ITE_GRO"
        Me.B_ITE_GRO.Size = New System.Drawing.Size(24, 23)
        Me.B_ITE_GRO.TabStop = False
        Me.B_ITE_GRO.Text = "..."
        Me.B_ITE_GRO.UseVisualStyleBackColor = True
        '
        'L_UOM
        '
        Me.L_UOM.Location = New System.Drawing.Point(340, 119)
        Me.L_UOM.Name = "L_UOM"
        Me.L_UOM.Size = New System.Drawing.Size(90, 23)
        Me.L_UOM.Text = "Unit"
        Me.L_UOM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_UOM
        '
        Me.T_UOM.Location = New System.Drawing.Point(436, 119)
        Me.T_UOM.Name = "T_UOM"
        Me.T_UOM.Size = New System.Drawing.Size(150, 23)
        Me.T_UOM.TabIndex = 7
        '
        'B_UOM
        '
        Me.B_UOM.Location = New System.Drawing.Point(588, 119)
        Me.B_UOM.Name = "B_UOM"
        Me.B_UOM.Size = New System.Drawing.Size(24, 23)
        Me.B_UOM.TabStop = False
        Me.B_UOM.Text = "..."
        Me.B_UOM.UseVisualStyleBackColor = True
        '
        'P_PIC
        '
        Me.P_PIC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_PIC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_PIC.ContextMenuStrip = Me.CTMS
        Me.P_PIC.Location = New System.Drawing.Point(760, 32)
        Me.P_PIC.Name = "P_PIC"
        Me.P_PIC.Size = New System.Drawing.Size(128, 128)
        Me.P_PIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.P_PIC.TabStop = False
        '
        'TC
        '
        Me.TC.Controls.Add(Me.TP1)
        Me.TC.Controls.Add(Me.TP8)
        Me.TC.Controls.Add(Me.TP11)
        Me.TC.Controls.Add(Me.TP9)
        Me.TC.Controls.Add(Me.TP5)
        Me.TC.Controls.Add(Me.TP6)
        Me.TC.Controls.Add(Me.TP7)
        Me.TC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TC.Location = New System.Drawing.Point(12, 166)
        Me.TC.Name = "TC"
        Me.TC.SelectedIndex = 0
        Me.TC.Size = New System.Drawing.Size(876, 442)
        Me.TC.TabIndex = 8
        '
        'TP1
        '
        Me.TP1.Controls.Add(Me.L_VEN)
        Me.TP1.Controls.Add(Me.T_VEN)
        Me.TP1.Controls.Add(Me.B_VEN)
        Me.TP1.Controls.Add(Me.L_ITEM_CODE)
        Me.TP1.Controls.Add(Me.T_ITEM_CODE)
        Me.TP1.Controls.Add(Me.L_BARCODE)
        Me.TP1.Controls.Add(Me.T_BARCODE)
        Me.TP1.Controls.Add(Me.L_DESC)
        Me.TP1.Controls.Add(Me.T_DESC)
        Me.TP1.Controls.Add(Me.L_DESC_PUR)
        Me.TP1.Controls.Add(Me.T_DESC_PUR)
        Me.TP1.Controls.Add(Me.L_DESC_SAL)
        Me.TP1.Controls.Add(Me.T_DESC_SAL)
        Me.TP1.Controls.Add(Me.L_ORDER_PT)
        Me.TP1.Controls.Add(Me.T_ORDER_PT)
        Me.TP1.Controls.Add(Me.L_ORDER_QTY)
        Me.TP1.Controls.Add(Me.T_ORDER_QTY)
        Me.TP1.Controls.Add(Me.K_VAT)
        Me.TP1.Controls.Add(Me.K_WHT)
        Me.TP1.Controls.Add(Me.K_SCT)
        Me.TP1.Location = New System.Drawing.Point(4, 24)
        Me.TP1.Name = "TP1"
        Me.TP1.Size = New System.Drawing.Size(868, 414)
        Me.TP1.TabIndex = 0
        Me.TP1.Text = "General"
        Me.TP1.UseVisualStyleBackColor = True
        '
        'TP8
        '
        Me.TP8.Controls.Add(Me.L_LOCATION)
        Me.TP8.Controls.Add(Me.T_LOCATION)
        Me.TP8.Controls.Add(Me.L_PO)
        Me.TP8.Controls.Add(Me.T_PO)
        Me.TP8.Controls.Add(Me.L_SERIAL)
        Me.TP8.Controls.Add(Me.T_SERIAL)
        Me.TP8.Controls.Add(Me.L_EXPIRY)
        Me.TP8.Controls.Add(Me.D_EXPIRY)
        Me.TP8.Controls.Add(Me.K_USED)
        Me.TP8.Location = New System.Drawing.Point(4, 24)
        Me.TP8.Name = "TP8"
        Me.TP8.Size = New System.Drawing.Size(868, 414)
        Me.TP8.TabIndex = 1
        Me.TP8.Text = "Details"
        Me.TP8.UseVisualStyleBackColor = True
        '
        'TP11
        '
        Me.TP11.Controls.Add(Me.L_IC)
        Me.TP11.Controls.Add(Me.T_IC)
        Me.TP11.Controls.Add(Me.B_IC)
        Me.TP11.Controls.Add(Me.T_IC_NAME)
        Me.TP11.Controls.Add(Me.L_AD)
        Me.TP11.Controls.Add(Me.T_AD)
        Me.TP11.Controls.Add(Me.B_AD)
        Me.TP11.Controls.Add(Me.T_AD_NAME)
        Me.TP11.Controls.Add(Me.L_DE)
        Me.TP11.Controls.Add(Me.T_DE)
        Me.TP11.Controls.Add(Me.B_DE)
        Me.TP11.Controls.Add(Me.T_DE_NAME)
        Me.TP11.Location = New System.Drawing.Point(4, 24)
        Me.TP11.Name = "TP11"
        Me.TP11.Size = New System.Drawing.Size(868, 414)
        Me.TP11.TabIndex = 2
        Me.TP11.Text = "Accounts"
        Me.TP11.UseVisualStyleBackColor = True
        '
        'TP9
        '
        Me.TP9.AutoScroll = True
        Me.TP9.Location = New System.Drawing.Point(4, 24)
        Me.TP9.Name = "TP9"
        Me.TP9.Size = New System.Drawing.Size(868, 414)
        Me.TP9.TabIndex = 3
        Me.TP9.Text = "Option Fields"
        Me.TP9.UseVisualStyleBackColor = True
        '
        'TP5
        '
        Me.TP5.Controls.Add(Me.SplitContainer1)
        Me.TP5.Location = New System.Drawing.Point(4, 24)
        Me.TP5.Name = "TP5"
        Me.TP5.Size = New System.Drawing.Size(868, 414)
        Me.TP5.TabIndex = 4
        Me.TP5.Text = "Transactions"
        Me.TP5.UseVisualStyleBackColor = True
        '
        'TP6
        '
        Me.TP6.Controls.Add(Me.DGV5)
        Me.TP6.Controls.Add(Me.DGV7)
        Me.TP6.Location = New System.Drawing.Point(4, 24)
        Me.TP6.Name = "TP6"
        Me.TP6.Size = New System.Drawing.Size(868, 414)
        Me.TP6.TabIndex = 5
        Me.TP6.Text = "Stock"
        Me.TP6.UseVisualStyleBackColor = True
        '
        'TP7
        '
        Me.TP7.Controls.Add(Me.SplitContainer2)
        Me.TP7.Location = New System.Drawing.Point(4, 24)
        Me.TP7.Name = "TP7"
        Me.TP7.Size = New System.Drawing.Size(868, 414)
        Me.TP7.TabIndex = 6
        Me.TP7.Text = "Movement"
        Me.TP7.UseVisualStyleBackColor = True
        '
        'L_VEN
        '
        Me.L_VEN.Location = New System.Drawing.Point(10, 10)
        Me.L_VEN.Name = "L_VEN"
        Me.L_VEN.Size = New System.Drawing.Size(120, 23)
        Me.L_VEN.Text = "Vendor"
        Me.L_VEN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_VEN
        '
        Me.T_VEN.Location = New System.Drawing.Point(136, 10)
        Me.T_VEN.Name = "T_VEN"
        Me.T_VEN.Size = New System.Drawing.Size(170, 23)
        Me.T_VEN.TabIndex = 9
        '
        'B_VEN
        '
        Me.B_VEN.Location = New System.Drawing.Point(308, 10)
        Me.B_VEN.Name = "B_VEN"
        Me.B_VEN.Size = New System.Drawing.Size(24, 23)
        Me.B_VEN.TabStop = False
        Me.B_VEN.Text = "..."
        Me.B_VEN.UseVisualStyleBackColor = True
        '
        'L_ITEM_CODE
        '
        Me.L_ITEM_CODE.Location = New System.Drawing.Point(10, 39)
        Me.L_ITEM_CODE.Name = "L_ITEM_CODE"
        Me.L_ITEM_CODE.Size = New System.Drawing.Size(120, 23)
        Me.L_ITEM_CODE.Text = "Item Code"
        Me.L_ITEM_CODE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_ITEM_CODE
        '
        Me.T_ITEM_CODE.Location = New System.Drawing.Point(136, 39)
        Me.T_ITEM_CODE.Name = "T_ITEM_CODE"
        Me.T_ITEM_CODE.Size = New System.Drawing.Size(200, 23)
        Me.T_ITEM_CODE.TabIndex = 10
        '
        'L_BARCODE
        '
        Me.L_BARCODE.Location = New System.Drawing.Point(360, 39)
        Me.L_BARCODE.Name = "L_BARCODE"
        Me.L_BARCODE.Size = New System.Drawing.Size(100, 23)
        Me.L_BARCODE.Text = "Barcode"
        Me.L_BARCODE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_BARCODE
        '
        Me.T_BARCODE.Location = New System.Drawing.Point(466, 39)
        Me.T_BARCODE.Name = "T_BARCODE"
        Me.T_BARCODE.Size = New System.Drawing.Size(200, 23)
        Me.T_BARCODE.TabIndex = 11
        '
        'L_DESC
        '
        Me.L_DESC.Location = New System.Drawing.Point(10, 68)
        Me.L_DESC.Name = "L_DESC"
        Me.L_DESC.Size = New System.Drawing.Size(120, 23)
        Me.L_DESC.Text = "Description"
        Me.L_DESC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_DESC
        '
        Me.T_DESC.Location = New System.Drawing.Point(136, 68)
        Me.T_DESC.Name = "T_DESC"
        Me.T_DESC.Size = New System.Drawing.Size(700, 23)
        Me.T_DESC.TabIndex = 12
        '
        'L_DESC_PUR
        '
        Me.L_DESC_PUR.Location = New System.Drawing.Point(10, 97)
        Me.L_DESC_PUR.Name = "L_DESC_PUR"
        Me.L_DESC_PUR.Size = New System.Drawing.Size(120, 23)
        Me.L_DESC_PUR.Text = "Purchase Description"
        Me.L_DESC_PUR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_DESC_PUR
        '
        Me.T_DESC_PUR.Location = New System.Drawing.Point(136, 97)
        Me.T_DESC_PUR.Name = "T_DESC_PUR"
        Me.T_DESC_PUR.Size = New System.Drawing.Size(700, 23)
        Me.T_DESC_PUR.TabIndex = 13
        '
        'L_DESC_SAL
        '
        Me.L_DESC_SAL.Location = New System.Drawing.Point(10, 126)
        Me.L_DESC_SAL.Name = "L_DESC_SAL"
        Me.L_DESC_SAL.Size = New System.Drawing.Size(120, 23)
        Me.L_DESC_SAL.Text = "Sales Description"
        Me.L_DESC_SAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_DESC_SAL
        '
        Me.T_DESC_SAL.Location = New System.Drawing.Point(136, 126)
        Me.T_DESC_SAL.Name = "T_DESC_SAL"
        Me.T_DESC_SAL.Size = New System.Drawing.Size(700, 23)
        Me.T_DESC_SAL.TabIndex = 14
        '
        'L_ORDER_PT
        '
        Me.L_ORDER_PT.Location = New System.Drawing.Point(10, 155)
        Me.L_ORDER_PT.Name = "L_ORDER_PT"
        Me.L_ORDER_PT.Size = New System.Drawing.Size(120, 23)
        Me.L_ORDER_PT.Text = "Reorder Point"
        Me.L_ORDER_PT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_ORDER_PT
        '
        Me.T_ORDER_PT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.T_ORDER_PT.Location = New System.Drawing.Point(136, 155)
        Me.T_ORDER_PT.Name = "T_ORDER_PT"
        Me.T_ORDER_PT.Size = New System.Drawing.Size(120, 23)
        Me.T_ORDER_PT.TabIndex = 15
        '
        'L_ORDER_QTY
        '
        Me.L_ORDER_QTY.Location = New System.Drawing.Point(360, 155)
        Me.L_ORDER_QTY.Name = "L_ORDER_QTY"
        Me.L_ORDER_QTY.Size = New System.Drawing.Size(100, 23)
        Me.L_ORDER_QTY.Text = "Reorder Qty"
        Me.L_ORDER_QTY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_ORDER_QTY
        '
        Me.T_ORDER_QTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.T_ORDER_QTY.Location = New System.Drawing.Point(466, 155)
        Me.T_ORDER_QTY.Name = "T_ORDER_QTY"
        Me.T_ORDER_QTY.Size = New System.Drawing.Size(120, 23)
        Me.T_ORDER_QTY.TabIndex = 16
        '
        'K_VAT
        '
        Me.K_VAT.AutoSize = True
        Me.K_VAT.Location = New System.Drawing.Point(136, 186)
        Me.K_VAT.Name = "K_VAT"
        Me.K_VAT.Size = New System.Drawing.Size(45, 19)
        Me.K_VAT.TabIndex = 17
        Me.K_VAT.Text = "VAT"
        Me.K_VAT.UseVisualStyleBackColor = True
        '
        'K_WHT
        '
        Me.K_WHT.AutoSize = True
        Me.K_WHT.Location = New System.Drawing.Point(236, 186)
        Me.K_WHT.Name = "K_WHT"
        Me.K_WHT.Size = New System.Drawing.Size(45, 19)
        Me.K_WHT.TabIndex = 18
        Me.K_WHT.Text = "WHT"
        Me.K_WHT.UseVisualStyleBackColor = True
        '
        'K_SCT
        '
        Me.K_SCT.AutoSize = True
        Me.K_SCT.Location = New System.Drawing.Point(336, 186)
        Me.K_SCT.Name = "K_SCT"
        Me.K_SCT.Size = New System.Drawing.Size(45, 19)
        Me.K_SCT.TabIndex = 19
        Me.K_SCT.Text = "SCT"
        Me.K_SCT.UseVisualStyleBackColor = True
        '
        'L_LOCATION
        '
        Me.L_LOCATION.Location = New System.Drawing.Point(10, 10)
        Me.L_LOCATION.Name = "L_LOCATION"
        Me.L_LOCATION.Size = New System.Drawing.Size(120, 23)
        Me.L_LOCATION.Text = "Location"
        Me.L_LOCATION.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_LOCATION
        '
        Me.T_LOCATION.Location = New System.Drawing.Point(136, 10)
        Me.T_LOCATION.Name = "T_LOCATION"
        Me.T_LOCATION.Size = New System.Drawing.Size(200, 23)
        Me.T_LOCATION.TabIndex = 20
        '
        'L_PO
        '
        Me.L_PO.Location = New System.Drawing.Point(10, 39)
        Me.L_PO.Name = "L_PO"
        Me.L_PO.Size = New System.Drawing.Size(120, 23)
        Me.L_PO.Text = "PO Number"
        Me.L_PO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_PO
        '
        Me.T_PO.Location = New System.Drawing.Point(136, 39)
        Me.T_PO.Name = "T_PO"
        Me.T_PO.Size = New System.Drawing.Size(200, 23)
        Me.T_PO.TabIndex = 21
        '
        'L_SERIAL
        '
        Me.L_SERIAL.Location = New System.Drawing.Point(10, 68)
        Me.L_SERIAL.Name = "L_SERIAL"
        Me.L_SERIAL.Size = New System.Drawing.Size(120, 23)
        Me.L_SERIAL.Text = "Serial Number"
        Me.L_SERIAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_SERIAL
        '
        Me.T_SERIAL.Location = New System.Drawing.Point(136, 68)
        Me.T_SERIAL.Name = "T_SERIAL"
        Me.T_SERIAL.Size = New System.Drawing.Size(200, 23)
        Me.T_SERIAL.TabIndex = 22
        '
        'L_EXPIRY
        '
        Me.L_EXPIRY.Location = New System.Drawing.Point(10, 97)
        Me.L_EXPIRY.Name = "L_EXPIRY"
        Me.L_EXPIRY.Size = New System.Drawing.Size(120, 23)
        Me.L_EXPIRY.Text = "Warranty Expiry"
        Me.L_EXPIRY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'D_EXPIRY
        '
        Me.D_EXPIRY.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.D_EXPIRY.Location = New System.Drawing.Point(136, 97)
        Me.D_EXPIRY.Name = "D_EXPIRY"
        Me.D_EXPIRY.Size = New System.Drawing.Size(200, 23)
        Me.D_EXPIRY.TabIndex = 23
        '
        'K_USED
        '
        Me.K_USED.AutoSize = True
        Me.K_USED.Location = New System.Drawing.Point(136, 128)
        Me.K_USED.Name = "K_USED"
        Me.K_USED.Size = New System.Drawing.Size(52, 19)
        Me.K_USED.TabIndex = 24
        Me.K_USED.Text = "Used"
        Me.K_USED.UseVisualStyleBackColor = True
        '
        'L_IC
        '
        Me.L_IC.Location = New System.Drawing.Point(10, 10)
        Me.L_IC.Name = "L_IC"
        Me.L_IC.Size = New System.Drawing.Size(170, 23)
        Me.L_IC.Text = "Asset Account"
        Me.L_IC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_IC
        '
        Me.T_IC.Location = New System.Drawing.Point(186, 10)
        Me.T_IC.Name = "T_IC"
        Me.T_IC.Size = New System.Drawing.Size(150, 23)
        Me.T_IC.TabIndex = 25
        '
        'B_IC
        '
        Me.B_IC.Location = New System.Drawing.Point(338, 10)
        Me.B_IC.Name = "B_IC"
        Me.B_IC.Size = New System.Drawing.Size(24, 23)
        Me.B_IC.TabStop = False
        Me.B_IC.Text = "..."
        Me.B_IC.UseVisualStyleBackColor = True
        '
        'T_IC_NAME
        '
        Me.T_IC_NAME.ReadOnly = True
        Me.T_IC_NAME.Location = New System.Drawing.Point(368, 10)
        Me.T_IC_NAME.Name = "T_IC_NAME"
        Me.T_IC_NAME.Size = New System.Drawing.Size(480, 23)
        Me.T_IC_NAME.TabStop = False
        '
        'L_AD
        '
        Me.L_AD.Location = New System.Drawing.Point(10, 39)
        Me.L_AD.Name = "L_AD"
        Me.L_AD.Size = New System.Drawing.Size(170, 23)
        Me.L_AD.Text = "Accumulated Depreciation"
        Me.L_AD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_AD
        '
        Me.T_AD.Location = New System.Drawing.Point(186, 39)
        Me.T_AD.Name = "T_AD"
        Me.T_AD.Size = New System.Drawing.Size(150, 23)
        Me.T_AD.TabIndex = 26
        '
        'B_AD
        '
        Me.B_AD.Location = New System.Drawing.Point(338, 39)
        Me.B_AD.Name = "B_AD"
        Me.B_AD.Size = New System.Drawing.Size(24, 23)
        Me.B_AD.TabStop = False
        Me.B_AD.Text = "..."
        Me.B_AD.UseVisualStyleBackColor = True
        '
        'T_AD_NAME
        '
        Me.T_AD_NAME.ReadOnly = True
        Me.T_AD_NAME.Location = New System.Drawing.Point(368, 39)
        Me.T_AD_NAME.Name = "T_AD_NAME"
        Me.T_AD_NAME.Size = New System.Drawing.Size(480, 23)
        Me.T_AD_NAME.TabStop = False
        '
        'L_DE
        '
        Me.L_DE.Location = New System.Drawing.Point(10, 68)
        Me.L_DE.Name = "L_DE"
        Me.L_DE.Size = New System.Drawing.Size(170, 23)
        Me.L_DE.Text = "Depreciation Expense"
        Me.L_DE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_DE
        '
        Me.T_DE.Location = New System.Drawing.Point(186, 68)
        Me.T_DE.Name = "T_DE"
        Me.T_DE.Size = New System.Drawing.Size(150, 23)
        Me.T_DE.TabIndex = 27
        '
        'B_DE
        '
        Me.B_DE.Location = New System.Drawing.Point(338, 68)
        Me.B_DE.Name = "B_DE"
        Me.B_DE.Size = New System.Drawing.Size(24, 23)
        Me.B_DE.TabStop = False
        Me.B_DE.Text = "..."
        Me.B_DE.UseVisualStyleBackColor = True
        '
        'T_DE_NAME
        '
        Me.T_DE_NAME.ReadOnly = True
        Me.T_DE_NAME.Location = New System.Drawing.Point(368, 68)
        Me.T_DE_NAME.Name = "T_DE_NAME"
        Me.T_DE_NAME.Size = New System.Drawing.Size(480, 23)
        Me.T_DE_NAME.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.C_LIST1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DGV4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.C_STATUS)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.C_RANGE)
        Me.SplitContainer1.Panel2.Controls.Add(Me.L_DRF)
        Me.SplitContainer1.Panel2.Controls.Add(Me.D_DF)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.D_DT)
        Me.SplitContainer1.Panel2.Controls.Add(Me.B_SEARCH)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(0, 80, 0, 0)
        Me.SplitContainer1.Size = New System.Drawing.Size(868, 414)
        Me.SplitContainer1.SplitterDistance = 160
        Me.SplitContainer1.TabIndex = 28
        '
        'C_LIST1
        '
        Me.C_LIST1.CheckOnClick = True
        Me.C_LIST1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C_LIST1.FormattingEnabled = True
        Me.C_LIST1.Items.AddRange(New Object() {"All", "AP-PO", "AP-IN", "AP-RET", "AP-DN", "AR-QUO", "AR-SO", "AR-IN", "AR-RET", "AR-CN", "IC-TF", "IC-IU", "IC-ICUOM", "IC-IP", "IC-IA"})
        Me.C_LIST1.Location = New System.Drawing.Point(0, 20)
        Me.C_LIST1.Name = "C_LIST1"
        Me.C_LIST1.Size = New System.Drawing.Size(160, 394)
        Me.C_LIST1.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 20)
        Me.Label5.Text = "Modules"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGV4
        '
        Me.DGV4.AllowUserToAddRows = False
        Me.DGV4.AllowUserToDeleteRows = False
        Me.DGV4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV4.Location = New System.Drawing.Point(0, 80)
        Me.DGV4.Name = "DGV4"
        Me.DGV4.ReadOnly = True
        Me.DGV4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV4.Size = New System.Drawing.Size(704, 334)
        Me.DGV4.TabIndex = 30
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 23)
        Me.Label6.Text = "Status"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'C_STATUS
        '
        Me.C_STATUS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C_STATUS.FormattingEnabled = True
        Me.C_STATUS.Location = New System.Drawing.Point(80, 8)
        Me.C_STATUS.Name = "C_STATUS"
        Me.C_STATUS.Size = New System.Drawing.Size(150, 23)
        Me.C_STATUS.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(245, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 23)
        Me.Label2.Text = "Date Range"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'C_RANGE
        '
        Me.C_RANGE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C_RANGE.FormattingEnabled = True
        Me.C_RANGE.Location = New System.Drawing.Point(330, 8)
        Me.C_RANGE.Name = "C_RANGE"
        Me.C_RANGE.Size = New System.Drawing.Size(150, 23)
        Me.C_RANGE.TabIndex = 32
        '
        'L_DRF
        '
        Me.L_DRF.Location = New System.Drawing.Point(6, 37)
        Me.L_DRF.Name = "L_DRF"
        Me.L_DRF.Size = New System.Drawing.Size(70, 23)
        Me.L_DRF.Text = "From"
        Me.L_DRF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'D_DF
        '
        Me.D_DF.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.D_DF.Location = New System.Drawing.Point(80, 37)
        Me.D_DF.Name = "D_DF"
        Me.D_DF.Size = New System.Drawing.Size(150, 23)
        Me.D_DF.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(245, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 23)
        Me.Label1.Text = "To"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'D_DT
        '
        Me.D_DT.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.D_DT.Location = New System.Drawing.Point(330, 37)
        Me.D_DT.Name = "D_DT"
        Me.D_DT.Size = New System.Drawing.Size(150, 23)
        Me.D_DT.TabIndex = 34
        '
        'B_SEARCH
        '
        Me.B_SEARCH.Location = New System.Drawing.Point(495, 36)
        Me.B_SEARCH.Name = "B_SEARCH"
        Me.B_SEARCH.Size = New System.Drawing.Size(90, 25)
        Me.B_SEARCH.TabIndex = 35
        Me.B_SEARCH.Text = "Search"
        Me.B_SEARCH.UseVisualStyleBackColor = True
        '
        'DGV5
        '
        Me.DGV5.AllowUserToAddRows = False
        Me.DGV5.AllowUserToDeleteRows = False
        Me.DGV5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV5_LOCATION, Me.DGV5_QTY_OH, Me.DGV5_BALANCE})
        Me.DGV5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV5.Location = New System.Drawing.Point(0, 0)
        Me.DGV5.Name = "DGV5"
        Me.DGV5.ReadOnly = True
        Me.DGV5.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV5.Size = New System.Drawing.Size(568, 414)
        Me.DGV5.TabIndex = 36
        '
        'DGV5_LOCATION
        '
        Me.DGV5_LOCATION.DataPropertyName = "var_location"
        Me.DGV5_LOCATION.HeaderText = "Location Code"
        Me.DGV5_LOCATION.Name = "DGV5_LOCATION"
        Me.DGV5_LOCATION.ReadOnly = True
        '
        'DGV5_QTY_OH
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DGV5_QTY_OH.DataPropertyName = "dou_qty_oh"
        Me.DGV5_QTY_OH.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGV5_QTY_OH.HeaderCell.Style = DataGridViewCellStyle1
        Me.DGV5_QTY_OH.HeaderText = "Qty on Hand"
        Me.DGV5_QTY_OH.Name = "DGV5_QTY_OH"
        Me.DGV5_QTY_OH.ReadOnly = True
        '
        'DGV5_BALANCE
        '
        Me.DGV5_BALANCE.DataPropertyName = "dou_balance"
        Me.DGV5_BALANCE.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGV5_BALANCE.HeaderCell.Style = DataGridViewCellStyle1
        Me.DGV5_BALANCE.HeaderText = "Balance"
        Me.DGV5_BALANCE.Name = "DGV5_BALANCE"
        Me.DGV5_BALANCE.ReadOnly = True
        '
        'DGV7
        '
        Me.DGV7.AllowUserToAddRows = False
        Me.DGV7.AllowUserToDeleteRows = False
        Me.DGV7.Dock = System.Windows.Forms.DockStyle.Right
        Me.DGV7.Location = New System.Drawing.Point(568, 0)
        Me.DGV7.Name = "DGV7"
        Me.DGV7.ReadOnly = True
        Me.DGV7.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV7.Size = New System.Drawing.Size(300, 414)
        Me.DGV7.TabIndex = 37
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Panel1.Controls.Add(Me.C_LIST2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.DGV6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer2.Panel2.Controls.Add(Me.T_LOC)
        Me.SplitContainer2.Panel2.Controls.Add(Me.B_LOC)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label11)
        Me.SplitContainer2.Panel2.Controls.Add(Me.C_RANGE1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label14)
        Me.SplitContainer2.Panel2.Controls.Add(Me.D_DF1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label13)
        Me.SplitContainer2.Panel2.Controls.Add(Me.D_DT1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.B_SEARCH1)
        Me.SplitContainer2.Panel2.Padding = New System.Windows.Forms.Padding(0, 80, 0, 0)
        Me.SplitContainer2.Size = New System.Drawing.Size(868, 414)
        Me.SplitContainer2.SplitterDistance = 160
        Me.SplitContainer2.TabIndex = 38
        '
        'C_LIST2
        '
        Me.C_LIST2.CheckOnClick = True
        Me.C_LIST2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C_LIST2.FormattingEnabled = True
        Me.C_LIST2.Items.AddRange(New Object() {"All", "AP-IN", "AP-RET", "AP-DN", "AR-IN", "AR-RET", "AR-CN", "IC-TF", "IC-IU", "IC-ICUOM", "IC-IP", "IC-IA"})
        Me.C_LIST2.Location = New System.Drawing.Point(0, 0)
        Me.C_LIST2.Name = "C_LIST2"
        Me.C_LIST2.Size = New System.Drawing.Size(160, 414)
        Me.C_LIST2.TabIndex = 39
        '
        'DGV6
        '
        Me.DGV6.AllowUserToAddRows = False
        Me.DGV6.AllowUserToDeleteRows = False
        Me.DGV6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV6.Location = New System.Drawing.Point(0, 80)
        Me.DGV6.Name = "DGV6"
        Me.DGV6.ReadOnly = True
        Me.DGV6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV6.Size = New System.Drawing.Size(704, 334)
        Me.DGV6.TabIndex = 40
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 23)
        Me.Label9.Text = "Location"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_LOC
        '
        Me.T_LOC.Location = New System.Drawing.Point(80, 8)
        Me.T_LOC.Name = "T_LOC"
        Me.T_LOC.Size = New System.Drawing.Size(124, 23)
        Me.T_LOC.TabIndex = 41
        '
        'B_LOC
        '
        Me.B_LOC.Location = New System.Drawing.Point(206, 8)
        Me.B_LOC.Name = "B_LOC"
        Me.B_LOC.Size = New System.Drawing.Size(24, 23)
        Me.B_LOC.TabStop = False
        Me.B_LOC.Text = "..."
        Me.B_LOC.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(245, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 23)
        Me.Label11.Text = "Date Range"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'C_RANGE1
        '
        Me.C_RANGE1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C_RANGE1.FormattingEnabled = True
        Me.C_RANGE1.Location = New System.Drawing.Point(330, 8)
        Me.C_RANGE1.Name = "C_RANGE1"
        Me.C_RANGE1.Size = New System.Drawing.Size(150, 23)
        Me.C_RANGE1.TabIndex = 42
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 23)
        Me.Label14.Text = "From"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'D_DF1
        '
        Me.D_DF1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.D_DF1.Location = New System.Drawing.Point(80, 37)
        Me.D_DF1.Name = "D_DF1"
        Me.D_DF1.Size = New System.Drawing.Size(150, 23)
        Me.D_DF1.TabIndex = 43
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(245, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 23)
        Me.Label13.Text = "To"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'D_DT1
        '
        Me.D_DT1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.D_DT1.Location = New System.Drawing.Point(330, 37)
        Me.D_DT1.Name = "D_DT1"
        Me.D_DT1.Size = New System.Drawing.Size(150, 23)
        Me.D_DT1.TabIndex = 44
        '
        'B_SEARCH1
        '
        Me.B_SEARCH1.Location = New System.Drawing.Point(495, 36)
        Me.B_SEARCH1.Name = "B_SEARCH1"
        Me.B_SEARCH1.Size = New System.Drawing.Size(90, 25)
        Me.B_SEARCH1.TabIndex = 45
        Me.B_SEARCH1.Text = "Search"
        Me.B_SEARCH1.UseVisualStyleBackColor = True
        '
        'TT
        '
        Me.TT.SetToolTip(Me.B_F, "First")
        Me.TT.SetToolTip(Me.B_P, "Previous")
        Me.TT.SetToolTip(Me.B_N, "Next")
        Me.TT.SetToolTip(Me.B_L, "Last")
        '
        'FA_ITE_FA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.TC)
        Me.Controls.Add(Me.P_PIC)
        Me.Controls.Add(Me.B_UOM)
        Me.Controls.Add(Me.T_UOM)
        Me.Controls.Add(Me.L_UOM)
        Me.Controls.Add(Me.B_ITE_GRO)
        Me.Controls.Add(Me.T_ITE_GRO)
        Me.Controls.Add(Me.L_ITE_GRO)
        Me.Controls.Add(Me.T_NAME_KH)
        Me.Controls.Add(Me.L_NAME_KH)
        Me.Controls.Add(Me.T_NAME_EN)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.L_NAME_EN)
        Me.Controls.Add(Me.K_INC)
        Me.Controls.Add(Me.C_PREFIX)
        Me.Controls.Add(Me.B_L)
        Me.Controls.Add(Me.B_N)
        Me.Controls.Add(Me.B_P)
        Me.Controls.Add(Me.B_F)
        Me.Controls.Add(Me.B_ID)
        Me.Controls.Add(Me.T_ID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.L_ID)
        Me.Controls.Add(Me.MAIN)
        Me.MainMenuStrip = Me.MAIN
        Me.Name = "FA_ITE_FA"
        Me.Tag = "FA_ITE_FA"
        Me.Text = "Fixed Asset"
        Me.MAIN.ResumeLayout(False)
        Me.MAIN.PerformLayout()
        Me.CTMS.ResumeLayout(False)
        CType(Me.P_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TC.ResumeLayout(False)
        Me.TP1.ResumeLayout(False)
        Me.TP1.PerformLayout()
        Me.TP8.ResumeLayout(False)
        Me.TP8.PerformLayout()
        Me.TP11.ResumeLayout(False)
        Me.TP11.PerformLayout()
        Me.TP9.ResumeLayout(False)
        Me.TP9.PerformLayout()
        Me.TP5.ResumeLayout(False)
        Me.TP6.ResumeLayout(False)
        Me.TP7.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DGV4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DGV6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MAIN As System.Windows.Forms.MenuStrip
    Friend WithEvents L_ID As System.Windows.Forms.Label
    Friend WithEvents L_NAME_EN As System.Windows.Forms.Label
    Friend WithEvents L_ORDER_PT As System.Windows.Forms.Label
    Friend WithEvents T_ORDER_PT As System.Windows.Forms.TextBox
    Friend WithEvents K_INC As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents L_ORDER_QTY As System.Windows.Forms.Label
    Friend WithEvents T_ORDER_QTY As System.Windows.Forms.TextBox
    Friend WithEvents L_NAME_KH As System.Windows.Forms.Label
    Friend WithEvents T_NAME_KH As System.Windows.Forms.TextBox
    Friend WithEvents T_VEN As System.Windows.Forms.TextBox
    Friend WithEvents B_F As System.Windows.Forms.Button
    Friend WithEvents B_P As System.Windows.Forms.Button
    Public WithEvents B_N As System.Windows.Forms.Button
    Friend WithEvents B_L As System.Windows.Forms.Button
    Friend WithEvents B_ID As System.Windows.Forms.Button
    Friend WithEvents TP9 As System.Windows.Forms.TabPage
    Friend WithEvents TP8 As System.Windows.Forms.TabPage
    Friend WithEvents TP5 As System.Windows.Forms.TabPage
    Friend WithEvents B_ITE_GRO As System.Windows.Forms.Button
    Friend WithEvents T_ITE_GRO As System.Windows.Forms.TextBox
    Friend WithEvents L_ITE_GRO As System.Windows.Forms.Label
    Friend WithEvents T_DESC_PUR As System.Windows.Forms.TextBox
    Friend WithEvents L_VEN As System.Windows.Forms.Label
    Friend WithEvents L_ITEM_CODE As System.Windows.Forms.Label
    Friend WithEvents T_ITEM_CODE As System.Windows.Forms.TextBox
    Friend WithEvents T_BARCODE As System.Windows.Forms.TextBox
    Friend WithEvents L_BARCODE As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents C_LIST1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents DGV4 As CustomClass.CustomDataGridView
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents B_UOM As System.Windows.Forms.Button
    Friend WithEvents L_UOM As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents D_DT As System.Windows.Forms.DateTimePicker
    Friend WithEvents L_DRF As System.Windows.Forms.Label
    Friend WithEvents D_DF As System.Windows.Forms.DateTimePicker
    Friend WithEvents B_SEARCH As System.Windows.Forms.Button
    Friend WithEvents C_RANGE As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents C_STATUS As System.Windows.Forms.ComboBox
    Friend WithEvents B_VEN As System.Windows.Forms.Button
    Friend WithEvents L_DESC_PUR As System.Windows.Forms.Label
    Friend WithEvents T_DESC_SAL As System.Windows.Forms.TextBox
    Friend WithEvents L_DESC_SAL As System.Windows.Forms.Label
    Friend WithEvents L_DESC As System.Windows.Forms.Label
    Friend WithEvents T_DESC As System.Windows.Forms.TextBox
    Friend WithEvents TP6 As System.Windows.Forms.TabPage
    Friend WithEvents DGV5 As CustomClass.CustomDataGridView
    Friend WithEvents DGV7 As CustomClass.CustomDataGridView
    Friend WithEvents TP7 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents C_RANGE1 As System.Windows.Forms.ComboBox
    Friend WithEvents B_SEARCH1 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents D_DT1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents D_DF1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents C_LIST2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents DGV5_LOCATION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV5_QTY_OH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV5_BALANCE As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
