<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FA_ITE_FA_GRO
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FA_ITE_FA_GRO))
        Me.MAIN = New System.Windows.Forms.MenuStrip()
        Me.M_NEW = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_SAVE = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_DUP = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_DELETE = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_IMPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_EXPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_ATTACH = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_CLOSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.T_ID = New System.Windows.Forms.TextBox()
        Me.L_Id = New System.Windows.Forms.Label()
        Me.L_Name = New System.Windows.Forms.Label()
        Me.T_NAME = New System.Windows.Forms.TextBox()
        Me.L_Remark = New System.Windows.Forms.Label()
        Me.T_DESC = New System.Windows.Forms.TextBox()
        Me.K_INA = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.L_IC = New System.Windows.Forms.Label()
        Me.B_IC = New System.Windows.Forms.Button()
        Me.T_IC = New System.Windows.Forms.TextBox()
        Me.GB = New System.Windows.Forms.GroupBox()
        Me.T_DE_NAME = New System.Windows.Forms.TextBox()
        Me.L_DE = New System.Windows.Forms.Label()
        Me.B_DE = New System.Windows.Forms.Button()
        Me.T_DE = New System.Windows.Forms.TextBox()
        Me.T_AD_NAME = New System.Windows.Forms.TextBox()
        Me.L_AD = New System.Windows.Forms.Label()
        Me.B_AD = New System.Windows.Forms.Button()
        Me.T_AD = New System.Windows.Forms.TextBox()
        Me.T_IC_NAME = New System.Windows.Forms.TextBox()
        Me.B_N = New System.Windows.Forms.Button()
        Me.B_L = New System.Windows.Forms.Button()
        Me.B_F = New System.Windows.Forms.Button()
        Me.B_P = New System.Windows.Forms.Button()
        Me.B_ID = New System.Windows.Forms.Button()
        Me.K_POS = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.T_SORT = New System.Windows.Forms.TextBox()
        Me.P_PIC = New System.Windows.Forms.PictureBox()
        Me.CTMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CTMS_ATTACH = New System.Windows.Forms.ToolStripMenuItem()
        Me.CTMS_REMOVE = New System.Windows.Forms.ToolStripMenuItem()
        Me.CTMS_OPEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.C_PREFIX = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.K_ADD_ON = New System.Windows.Forms.CheckBox()
        Me.MAIN.SuspendLayout()
        Me.GB.SuspendLayout()
        CType(Me.P_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CTMS.SuspendLayout()
        Me.SuspendLayout()
        '
        'MAIN
        '
        Me.MAIN.AllowMerge = False
        Me.MAIN.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.MAIN.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MAIN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_NEW, Me.M_SAVE, Me.M_DUP, Me.M_DELETE, Me.M_IMPORT, Me.M_EXPORT, Me.M_ATTACH, Me.M_CLOSE})
        Me.MAIN.Location = New System.Drawing.Point(0, 0)
        Me.MAIN.Name = "MAIN"
        Me.MAIN.Size = New System.Drawing.Size(844, 24)
        Me.MAIN.TabIndex = 0
        '
        'M_NEW
        '
        Me.M_NEW.Name = "M_NEW"
        Me.M_NEW.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.M_NEW.Size = New System.Drawing.Size(43, 20)
        Me.M_NEW.Text = "New"
        '
        'M_SAVE
        '
        Me.M_SAVE.Enabled = False
        Me.M_SAVE.Name = "M_SAVE"
        Me.M_SAVE.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.M_SAVE.Size = New System.Drawing.Size(44, 20)
        Me.M_SAVE.Text = "Save"
        '
        'M_DUP
        '
        Me.M_DUP.Enabled = False
        Me.M_DUP.Name = "M_DUP"
        Me.M_DUP.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.M_DUP.Size = New System.Drawing.Size(46, 20)
        Me.M_DUP.Text = "Copy"
        '
        'M_DELETE
        '
        Me.M_DELETE.Enabled = False
        Me.M_DELETE.Name = "M_DELETE"
        Me.M_DELETE.Size = New System.Drawing.Size(53, 20)
        Me.M_DELETE.Text = "Delete"
        '
        'M_IMPORT
        '
        Me.M_IMPORT.Name = "M_IMPORT"
        Me.M_IMPORT.Size = New System.Drawing.Size(56, 20)
        Me.M_IMPORT.Text = "Import"
        '
        'M_EXPORT
        '
        Me.M_EXPORT.Name = "M_EXPORT"
        Me.M_EXPORT.Size = New System.Drawing.Size(53, 20)
        Me.M_EXPORT.Text = "Export"
        '
        'M_ATTACH
        '
        Me.M_ATTACH.Enabled = False
        Me.M_ATTACH.Name = "M_ATTACH"
        Me.M_ATTACH.Size = New System.Drawing.Size(87, 20)
        Me.M_ATTACH.Text = "Attachments"
        '
        'M_CLOSE
        '
        Me.M_CLOSE.Name = "M_CLOSE"
        Me.M_CLOSE.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.M_CLOSE.Size = New System.Drawing.Size(47, 20)
        Me.M_CLOSE.Text = "Close"
        '
        'T_ID
        '
        Me.T_ID.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_ID.Location = New System.Drawing.Point(180, 34)
        Me.T_ID.MaxLength = 100
        Me.T_ID.Name = "T_ID"
        Me.T_ID.Size = New System.Drawing.Size(200, 23)
        Me.T_ID.TabIndex = 5
        '
        'L_Id
        '
        Me.L_Id.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_Id.Location = New System.Drawing.Point(12, 34)
        Me.L_Id.Name = "L_Id"
        Me.L_Id.Size = New System.Drawing.Size(120, 23)
        Me.L_Id.TabIndex = 1
        Me.L_Id.Text = "Asset Group Code"
        Me.L_Id.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_Name
        '
        Me.L_Name.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_Name.Location = New System.Drawing.Point(12, 63)
        Me.L_Name.Name = "L_Name"
        Me.L_Name.Size = New System.Drawing.Size(162, 23)
        Me.L_Name.TabIndex = 15
        Me.L_Name.Text = "Asset Group Name"
        Me.L_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_NAME
        '
        Me.T_NAME.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_NAME.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_NAME.Location = New System.Drawing.Point(180, 63)
        Me.T_NAME.MaxLength = 250
        Me.T_NAME.Name = "T_NAME"
        Me.T_NAME.Size = New System.Drawing.Size(530, 23)
        Me.T_NAME.TabIndex = 17
        '
        'L_Remark
        '
        Me.L_Remark.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_Remark.Location = New System.Drawing.Point(12, 92)
        Me.L_Remark.Name = "L_Remark"
        Me.L_Remark.Size = New System.Drawing.Size(162, 23)
        Me.L_Remark.TabIndex = 18
        Me.L_Remark.Text = "Remark"
        Me.L_Remark.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_DESC
        '
        Me.T_DESC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_DESC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_DESC.Location = New System.Drawing.Point(180, 92)
        Me.T_DESC.MaxLength = 2000
        Me.T_DESC.Name = "T_DESC"
        Me.T_DESC.Size = New System.Drawing.Size(530, 23)
        Me.T_DESC.TabIndex = 19
        '
        'K_INA
        '
        Me.K_INA.AutoSize = True
        Me.K_INA.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K_INA.Location = New System.Drawing.Point(419, 150)
        Me.K_INA.Name = "K_INA"
        Me.K_INA.Size = New System.Drawing.Size(67, 19)
        Me.K_INA.TabIndex = 24
        Me.K_INA.Text = "Inactive"
        Me.K_INA.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Red
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(180, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(2, 23)
        Me.Label4.TabIndex = 4
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(666, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Recommend: 3 Characters"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Red
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(180, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(2, 23)
        Me.Label2.TabIndex = 16
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_IC
        '
        Me.L_IC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_IC.Location = New System.Drawing.Point(12, 22)
        Me.L_IC.Name = "L_IC"
        Me.L_IC.Size = New System.Drawing.Size(179, 23)
        Me.L_IC.TabIndex = 0
        Me.L_IC.Text = "Inventory (Asset)"
        Me.L_IC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'B_IC
        '
        Me.B_IC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_IC.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.B_IC.FlatAppearance.BorderSize = 0
        Me.B_IC.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.B_IC.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.B_IC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_IC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_IC.Image = CType(resources.GetObject("B_IC.Image"), System.Drawing.Image)
        Me.B_IC.Location = New System.Drawing.Point(374, 22)
        Me.B_IC.Name = "B_IC"
        Me.B_IC.Size = New System.Drawing.Size(20, 23)
        Me.B_IC.TabIndex = 2
        Me.B_IC.TabStop = False
        Me.B_IC.UseVisualStyleBackColor = True
        '
        'T_IC
        '
        Me.T_IC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_IC.Location = New System.Drawing.Point(197, 22)
        Me.T_IC.MaxLength = 100
        Me.T_IC.Name = "T_IC"
        Me.T_IC.Size = New System.Drawing.Size(171, 23)
        Me.T_IC.TabIndex = 1
        '
        'GB
        '
        Me.GB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB.Controls.Add(Me.T_DE_NAME)
        Me.GB.Controls.Add(Me.L_DE)
        Me.GB.Controls.Add(Me.B_DE)
        Me.GB.Controls.Add(Me.T_DE)
        Me.GB.Controls.Add(Me.T_AD_NAME)
        Me.GB.Controls.Add(Me.L_AD)
        Me.GB.Controls.Add(Me.B_AD)
        Me.GB.Controls.Add(Me.T_AD)
        Me.GB.Controls.Add(Me.T_IC_NAME)
        Me.GB.Controls.Add(Me.T_IC)
        Me.GB.Controls.Add(Me.B_IC)
        Me.GB.Controls.Add(Me.L_IC)
        Me.GB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB.Location = New System.Drawing.Point(12, 179)
        Me.GB.Name = "GB"
        Me.GB.Size = New System.Drawing.Size(820, 370)
        Me.GB.TabIndex = 25
        Me.GB.TabStop = False
        Me.GB.Text = "Account Setting"
        '
        'T_DE_NAME
        '
        Me.T_DE_NAME.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_DE_NAME.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_DE_NAME.Location = New System.Drawing.Point(400, 80)
        Me.T_DE_NAME.MaxLength = 100
        Me.T_DE_NAME.Name = "T_DE_NAME"
        Me.T_DE_NAME.ReadOnly = True
        Me.T_DE_NAME.Size = New System.Drawing.Size(414, 23)
        Me.T_DE_NAME.TabIndex = 59
        Me.T_DE_NAME.TabStop = False
        '
        'L_DE
        '
        Me.L_DE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_DE.Location = New System.Drawing.Point(12, 80)
        Me.L_DE.Name = "L_DE"
        Me.L_DE.Size = New System.Drawing.Size(179, 23)
        Me.L_DE.TabIndex = 56
        Me.L_DE.Text = "Depreciation Expense"
        Me.L_DE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'B_DE
        '
        Me.B_DE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_DE.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.B_DE.FlatAppearance.BorderSize = 0
        Me.B_DE.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.B_DE.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.B_DE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_DE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_DE.Image = CType(resources.GetObject("B_DE.Image"), System.Drawing.Image)
        Me.B_DE.Location = New System.Drawing.Point(374, 80)
        Me.B_DE.Name = "B_DE"
        Me.B_DE.Size = New System.Drawing.Size(20, 23)
        Me.B_DE.TabIndex = 58
        Me.B_DE.TabStop = False
        Me.B_DE.UseVisualStyleBackColor = True
        '
        'T_DE
        '
        Me.T_DE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_DE.Location = New System.Drawing.Point(197, 80)
        Me.T_DE.MaxLength = 100
        Me.T_DE.Name = "T_DE"
        Me.T_DE.Size = New System.Drawing.Size(171, 23)
        Me.T_DE.TabIndex = 57
        '
        'T_AD_NAME
        '
        Me.T_AD_NAME.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_AD_NAME.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_AD_NAME.Location = New System.Drawing.Point(400, 51)
        Me.T_AD_NAME.MaxLength = 100
        Me.T_AD_NAME.Name = "T_AD_NAME"
        Me.T_AD_NAME.ReadOnly = True
        Me.T_AD_NAME.Size = New System.Drawing.Size(414, 23)
        Me.T_AD_NAME.TabIndex = 55
        Me.T_AD_NAME.TabStop = False
        '
        'L_AD
        '
        Me.L_AD.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_AD.Location = New System.Drawing.Point(12, 51)
        Me.L_AD.Name = "L_AD"
        Me.L_AD.Size = New System.Drawing.Size(179, 23)
        Me.L_AD.TabIndex = 52
        Me.L_AD.Text = "Accumulated Depreciation"
        Me.L_AD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'B_AD
        '
        Me.B_AD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_AD.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.B_AD.FlatAppearance.BorderSize = 0
        Me.B_AD.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.B_AD.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.B_AD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_AD.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_AD.Image = CType(resources.GetObject("B_AD.Image"), System.Drawing.Image)
        Me.B_AD.Location = New System.Drawing.Point(374, 51)
        Me.B_AD.Name = "B_AD"
        Me.B_AD.Size = New System.Drawing.Size(20, 23)
        Me.B_AD.TabIndex = 54
        Me.B_AD.TabStop = False
        Me.B_AD.UseVisualStyleBackColor = True
        '
        'T_AD
        '
        Me.T_AD.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_AD.Location = New System.Drawing.Point(197, 51)
        Me.T_AD.MaxLength = 100
        Me.T_AD.Name = "T_AD"
        Me.T_AD.Size = New System.Drawing.Size(171, 23)
        Me.T_AD.TabIndex = 53
        '
        'T_IC_NAME
        '
        Me.T_IC_NAME.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_IC_NAME.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_IC_NAME.Location = New System.Drawing.Point(400, 22)
        Me.T_IC_NAME.MaxLength = 100
        Me.T_IC_NAME.Name = "T_IC_NAME"
        Me.T_IC_NAME.ReadOnly = True
        Me.T_IC_NAME.Size = New System.Drawing.Size(414, 23)
        Me.T_IC_NAME.TabIndex = 3
        Me.T_IC_NAME.TabStop = False
        '
        'B_N
        '
        Me.B_N.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_N.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.B_N.FlatAppearance.BorderSize = 0
        Me.B_N.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.B_N.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.B_N.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.B_N.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_N.Image = CType(resources.GetObject("B_N.Image"), System.Drawing.Image)
        Me.B_N.Location = New System.Drawing.Point(412, 34)
        Me.B_N.Name = "B_N"
        Me.B_N.Size = New System.Drawing.Size(16, 23)
        Me.B_N.TabIndex = 7
        Me.B_N.TabStop = False
        Me.B_N.UseVisualStyleBackColor = True
        '
        'B_L
        '
        Me.B_L.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_L.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.B_L.FlatAppearance.BorderSize = 0
        Me.B_L.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.B_L.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.B_L.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.B_L.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_L.Image = CType(resources.GetObject("B_L.Image"), System.Drawing.Image)
        Me.B_L.Location = New System.Drawing.Point(434, 34)
        Me.B_L.Name = "B_L"
        Me.B_L.Size = New System.Drawing.Size(16, 23)
        Me.B_L.TabIndex = 8
        Me.B_L.TabStop = False
        Me.B_L.UseVisualStyleBackColor = True
        '
        'B_F
        '
        Me.B_F.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_F.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.B_F.FlatAppearance.BorderSize = 0
        Me.B_F.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.B_F.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.B_F.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.B_F.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_F.Image = CType(resources.GetObject("B_F.Image"), System.Drawing.Image)
        Me.B_F.Location = New System.Drawing.Point(136, 34)
        Me.B_F.Name = "B_F"
        Me.B_F.Size = New System.Drawing.Size(16, 23)
        Me.B_F.TabIndex = 2
        Me.B_F.TabStop = False
        Me.B_F.UseVisualStyleBackColor = True
        '
        'B_P
        '
        Me.B_P.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_P.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.B_P.FlatAppearance.BorderSize = 0
        Me.B_P.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Control
        Me.B_P.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.B_P.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.B_P.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_P.Image = CType(resources.GetObject("B_P.Image"), System.Drawing.Image)
        Me.B_P.Location = New System.Drawing.Point(158, 34)
        Me.B_P.Name = "B_P"
        Me.B_P.Size = New System.Drawing.Size(16, 23)
        Me.B_P.TabIndex = 3
        Me.B_P.TabStop = False
        Me.B_P.UseVisualStyleBackColor = True
        '
        'B_ID
        '
        Me.B_ID.Cursor = System.Windows.Forms.Cursors.Hand
        Me.B_ID.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.B_ID.FlatAppearance.BorderSize = 0
        Me.B_ID.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.B_ID.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.B_ID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_ID.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_ID.Image = CType(resources.GetObject("B_ID.Image"), System.Drawing.Image)
        Me.B_ID.Location = New System.Drawing.Point(386, 34)
        Me.B_ID.Name = "B_ID"
        Me.B_ID.Size = New System.Drawing.Size(20, 23)
        Me.B_ID.TabIndex = 6
        Me.B_ID.TabStop = False
        Me.B_ID.UseVisualStyleBackColor = True
        '
        'K_POS
        '
        Me.K_POS.AutoSize = True
        Me.K_POS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K_POS.Location = New System.Drawing.Point(180, 150)
        Me.K_POS.Name = "K_POS"
        Me.K_POS.Size = New System.Drawing.Size(99, 19)
        Me.K_POS.TabIndex = 22
        Me.K_POS.Text = "Show On POS"
        Me.K_POS.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(456, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Sort Order"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T_SORT
        '
        Me.T_SORT.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_SORT.Location = New System.Drawing.Point(532, 34)
        Me.T_SORT.MaxLength = 2000
        Me.T_SORT.Name = "T_SORT"
        Me.T_SORT.Size = New System.Drawing.Size(100, 23)
        Me.T_SORT.TabIndex = 10
        '
        'P_PIC
        '
        Me.P_PIC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P_PIC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.P_PIC.ContextMenuStrip = Me.CTMS
        Me.P_PIC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.P_PIC.Location = New System.Drawing.Point(716, 60)
        Me.P_PIC.Name = "P_PIC"
        Me.P_PIC.Size = New System.Drawing.Size(110, 113)
        Me.P_PIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.P_PIC.TabIndex = 52
        Me.P_PIC.TabStop = False
        '
        'CTMS
        '
        Me.CTMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CTMS_ATTACH, Me.CTMS_REMOVE, Me.CTMS_OPEN})
        Me.CTMS.Name = "ContextMenuStrip1"
        Me.CTMS.Size = New System.Drawing.Size(158, 70)
        '
        'CTMS_ATTACH
        '
        Me.CTMS_ATTACH.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CTMS_ATTACH.Name = "CTMS_ATTACH"
        Me.CTMS_ATTACH.Size = New System.Drawing.Size(157, 22)
        Me.CTMS_ATTACH.Text = "Attach Picture"
        '
        'CTMS_REMOVE
        '
        Me.CTMS_REMOVE.Name = "CTMS_REMOVE"
        Me.CTMS_REMOVE.Size = New System.Drawing.Size(157, 22)
        Me.CTMS_REMOVE.Text = "Remove Picture"
        '
        'CTMS_OPEN
        '
        Me.CTMS_OPEN.Name = "CTMS_OPEN"
        Me.CTMS_OPEN.Size = New System.Drawing.Size(157, 22)
        Me.CTMS_OPEN.Text = "Open Picture"
        '
        'C_PREFIX
        '
        Me.C_PREFIX.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.C_PREFIX.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.C_PREFIX.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C_PREFIX.FormattingEnabled = True
        Me.C_PREFIX.Location = New System.Drawing.Point(180, 121)
        Me.C_PREFIX.Name = "C_PREFIX"
        Me.C_PREFIX.Size = New System.Drawing.Size(200, 23)
        Me.C_PREFIX.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(162, 23)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Default Prefix (On Asset)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'K_ADD_ON
        '
        Me.K_ADD_ON.AutoSize = True
        Me.K_ADD_ON.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.K_ADD_ON.Location = New System.Drawing.Point(285, 150)
        Me.K_ADD_ON.Name = "K_ADD_ON"
        Me.K_ADD_ON.Size = New System.Drawing.Size(128, 19)
        Me.K_ADD_ON.TabIndex = 23
        Me.K_ADD_ON.Text = "POS Add On Group"
        Me.K_ADD_ON.UseVisualStyleBackColor = True
        '
        'FA_ITE_FA_GRO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 561)
        Me.Controls.Add(Me.K_ADD_ON)
        Me.Controls.Add(Me.C_PREFIX)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.P_PIC)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.T_SORT)
        Me.Controls.Add(Me.K_POS)
        Me.Controls.Add(Me.B_ID)
        Me.Controls.Add(Me.B_N)
        Me.Controls.Add(Me.B_L)
        Me.Controls.Add(Me.B_F)
        Me.Controls.Add(Me.B_P)
        Me.Controls.Add(Me.GB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.K_INA)
        Me.Controls.Add(Me.L_Remark)
        Me.Controls.Add(Me.T_DESC)
        Me.Controls.Add(Me.L_Name)
        Me.Controls.Add(Me.T_NAME)
        Me.Controls.Add(Me.L_Id)
        Me.Controls.Add(Me.T_ID)
        Me.Controls.Add(Me.MAIN)
        Me.MainMenuStrip = Me.MAIN
        Me.Name = "FA_ITE_FA_GRO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "FA_ITE_FA_GRO"
        Me.Text = "Asset Group"
        Me.MAIN.ResumeLayout(False)
        Me.MAIN.PerformLayout()
        Me.GB.ResumeLayout(False)
        Me.GB.PerformLayout()
        CType(Me.P_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CTMS.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MAIN As System.Windows.Forms.MenuStrip
    Friend WithEvents M_NEW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_SAVE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_DELETE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_CLOSE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents T_ID As System.Windows.Forms.TextBox
    Friend WithEvents L_Id As System.Windows.Forms.Label
    Friend WithEvents L_Name As System.Windows.Forms.Label
    Friend WithEvents T_NAME As System.Windows.Forms.TextBox
    Friend WithEvents L_Remark As System.Windows.Forms.Label
    Friend WithEvents T_DESC As System.Windows.Forms.TextBox
    Friend WithEvents K_INA As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents M_IMPORT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_EXPORT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents M_DUP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_ATTACH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents L_IC As System.Windows.Forms.Label
    Friend WithEvents B_IC As System.Windows.Forms.Button
    Friend WithEvents T_IC As System.Windows.Forms.TextBox
    Friend WithEvents GB As System.Windows.Forms.GroupBox
    Public WithEvents B_N As System.Windows.Forms.Button
    Friend WithEvents B_L As System.Windows.Forms.Button
    Friend WithEvents B_F As System.Windows.Forms.Button
    Friend WithEvents B_P As System.Windows.Forms.Button
    Friend WithEvents B_ID As System.Windows.Forms.Button
    Friend WithEvents T_IC_NAME As System.Windows.Forms.TextBox
    Friend WithEvents K_POS As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents T_SORT As System.Windows.Forms.TextBox
    Friend WithEvents P_PIC As System.Windows.Forms.PictureBox
    Friend WithEvents CTMS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CTMS_ATTACH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CTMS_REMOVE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CTMS_OPEN As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents C_PREFIX As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents K_ADD_ON As System.Windows.Forms.CheckBox
    Friend WithEvents T_DE_NAME As System.Windows.Forms.TextBox
    Friend WithEvents L_DE As System.Windows.Forms.Label
    Friend WithEvents B_DE As System.Windows.Forms.Button
    Friend WithEvents T_DE As System.Windows.Forms.TextBox
    Friend WithEvents T_AD_NAME As System.Windows.Forms.TextBox
    Friend WithEvents L_AD As System.Windows.Forms.Label
    Friend WithEvents B_AD As System.Windows.Forms.Button
    Friend WithEvents T_AD As System.Windows.Forms.TextBox

End Class
