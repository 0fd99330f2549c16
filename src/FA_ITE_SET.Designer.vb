<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FA_ITE_SET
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
        Me.MAIN = New System.Windows.Forms.MenuStrip()
        Me.M_SAVE = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_CLOSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.TC = New System.Windows.Forms.TabControl()
        Me.TP1 = New System.Windows.Forms.TabPage()
        Me.P_DATE_OB = New System.Windows.Forms.Label()
        Me.L_DATE_OB = New System.Windows.Forms.Label()
        Me.D_DATE_OB = New System.Windows.Forms.DateTimePicker()
        Me.K_OB = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.L_DEPRE = New System.Windows.Forms.Label()
        Me.T_DEPRE = New System.Windows.Forms.TextBox()
        Me.L_DATE_PUR = New System.Windows.Forms.Label()
        Me.D_DATE_PUR = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.C_METHOD = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.T_SALVAGE = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.T_COST = New System.Windows.Forms.TextBox()
        Me.T_MONTH = New System.Windows.Forms.TextBox()
        Me.L_CUS = New System.Windows.Forms.Label()
        Me.T_YEAR = New System.Windows.Forms.TextBox()
        Me.L_DATE = New System.Windows.Forms.Label()
        Me.D_DATE_BEG = New System.Windows.Forms.DateTimePicker()
        Me.MAIN.SuspendLayout()
        Me.TC.SuspendLayout()
        Me.TP1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MAIN
        '
        Me.MAIN.AllowMerge = False
        Me.MAIN.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.MAIN.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MAIN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_SAVE, Me.M_CLOSE})
        Me.MAIN.Location = New System.Drawing.Point(0, 0)
        Me.MAIN.Name = "MAIN"
        Me.MAIN.Size = New System.Drawing.Size(964, 24)
        Me.MAIN.TabIndex = 0
        '
        'M_SAVE
        '
        Me.M_SAVE.Name = "M_SAVE"
        Me.M_SAVE.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.M_SAVE.Size = New System.Drawing.Size(44, 20)
        Me.M_SAVE.Text = "Save"
        '
        'M_CLOSE
        '
        Me.M_CLOSE.Name = "M_CLOSE"
        Me.M_CLOSE.Size = New System.Drawing.Size(47, 20)
        Me.M_CLOSE.Text = "Close"
        '
        'TC
        '
        Me.TC.Controls.Add(Me.TP1)
        Me.TC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC.Location = New System.Drawing.Point(0, 24)
        Me.TC.Name = "TC"
        Me.TC.SelectedIndex = 0
        Me.TC.Size = New System.Drawing.Size(964, 587)
        Me.TC.TabIndex = 1
        '
        'TP1
        '
        Me.TP1.BackColor = System.Drawing.SystemColors.Control
        Me.TP1.Controls.Add(Me.P_DATE_OB)
        Me.TP1.Controls.Add(Me.L_DATE_OB)
        Me.TP1.Controls.Add(Me.D_DATE_OB)
        Me.TP1.Controls.Add(Me.K_OB)
        Me.TP1.Controls.Add(Me.Label7)
        Me.TP1.Controls.Add(Me.L_DEPRE)
        Me.TP1.Controls.Add(Me.T_DEPRE)
        Me.TP1.Controls.Add(Me.L_DATE_PUR)
        Me.TP1.Controls.Add(Me.D_DATE_PUR)
        Me.TP1.Controls.Add(Me.Label5)
        Me.TP1.Controls.Add(Me.Label6)
        Me.TP1.Controls.Add(Me.C_METHOD)
        Me.TP1.Controls.Add(Me.Label4)
        Me.TP1.Controls.Add(Me.T_SALVAGE)
        Me.TP1.Controls.Add(Me.Label3)
        Me.TP1.Controls.Add(Me.T_COST)
        Me.TP1.Controls.Add(Me.T_MONTH)
        Me.TP1.Controls.Add(Me.L_CUS)
        Me.TP1.Controls.Add(Me.T_YEAR)
        Me.TP1.Controls.Add(Me.L_DATE)
        Me.TP1.Controls.Add(Me.D_DATE_BEG)
        Me.TP1.Location = New System.Drawing.Point(4, 24)
        Me.TP1.Name = "TP1"
        Me.TP1.Padding = New System.Windows.Forms.Padding(3)
        Me.TP1.Size = New System.Drawing.Size(956, 559)
        Me.TP1.TabIndex = 0
        Me.TP1.Text = "Asset"
        '
        'P_DATE_OB
        '
        Me.P_DATE_OB.BackColor = System.Drawing.Color.Red
        Me.P_DATE_OB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P_DATE_OB.Location = New System.Drawing.Point(163, 250)
        Me.P_DATE_OB.Name = "P_DATE_OB"
        Me.P_DATE_OB.Size = New System.Drawing.Size(2, 23)
        Me.P_DATE_OB.TabIndex = 19
        Me.P_DATE_OB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_DATE_OB
        '
        Me.L_DATE_OB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_DATE_OB.Location = New System.Drawing.Point(8, 250)
        Me.L_DATE_OB.Name = "L_DATE_OB"
        Me.L_DATE_OB.Size = New System.Drawing.Size(150, 23)
        Me.L_DATE_OB.TabIndex = 18
        Me.L_DATE_OB.Text = "Openning Balance AD Date"
        Me.L_DATE_OB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'D_DATE_OB
        '
        Me.D_DATE_OB.CustomFormat = "MMM-yyyy"
        Me.D_DATE_OB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.D_DATE_OB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.D_DATE_OB.Location = New System.Drawing.Point(164, 250)
        Me.D_DATE_OB.Name = "D_DATE_OB"
        Me.D_DATE_OB.ShowUpDown = True
        Me.D_DATE_OB.Size = New System.Drawing.Size(200, 23)
        Me.D_DATE_OB.TabIndex = 20
        '
        'K_OB
        '
        Me.K_OB.AutoSize = True
        Me.K_OB.Location = New System.Drawing.Point(11, 225)
        Me.K_OB.Name = "K_OB"
        Me.K_OB.Size = New System.Drawing.Size(378, 19)
        Me.K_OB.TabIndex = 17
        Me.K_OB.Text = "Post Openning Balance Accumulated Depreciation to Journal Entry"
        Me.K_OB.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Red
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(164, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(2, 23)
        Me.Label7.TabIndex = 14
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L_DEPRE
        '
        Me.L_DEPRE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_DEPRE.Location = New System.Drawing.Point(8, 128)
        Me.L_DEPRE.Name = "L_DEPRE"
        Me.L_DEPRE.Size = New System.Drawing.Size(150, 23)
        Me.L_DEPRE.TabIndex = 8
        Me.L_DEPRE.Text = "Depreciation Expense"
        Me.L_DEPRE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_DEPRE
        '
        Me.T_DEPRE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_DEPRE.Location = New System.Drawing.Point(164, 128)
        Me.T_DEPRE.MaxLength = 100
        Me.T_DEPRE.Name = "T_DEPRE"
        Me.T_DEPRE.ReadOnly = True
        Me.T_DEPRE.Size = New System.Drawing.Size(200, 23)
        Me.T_DEPRE.TabIndex = 9
        '
        'L_DATE_PUR
        '
        Me.L_DATE_PUR.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_DATE_PUR.Location = New System.Drawing.Point(8, 12)
        Me.L_DATE_PUR.Name = "L_DATE_PUR"
        Me.L_DATE_PUR.Size = New System.Drawing.Size(150, 23)
        Me.L_DATE_PUR.TabIndex = 2
        Me.L_DATE_PUR.Text = "Purchase Date"
        Me.L_DATE_PUR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'D_DATE_PUR
        '
        Me.D_DATE_PUR.CustomFormat = "dd-MMM-yyyy"
        Me.D_DATE_PUR.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.D_DATE_PUR.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.D_DATE_PUR.Location = New System.Drawing.Point(164, 12)
        Me.D_DATE_PUR.Name = "D_DATE_PUR"
        Me.D_DATE_PUR.Size = New System.Drawing.Size(200, 23)
        Me.D_DATE_PUR.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Red
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(164, 157)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(2, 23)
        Me.Label5.TabIndex = 11
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 23)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Depreciation Method"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'C_METHOD
        '
        Me.C_METHOD.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.C_METHOD.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.C_METHOD.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C_METHOD.FormattingEnabled = True
        Me.C_METHOD.Location = New System.Drawing.Point(164, 157)
        Me.C_METHOD.Name = "C_METHOD"
        Me.C_METHOD.Size = New System.Drawing.Size(200, 23)
        Me.C_METHOD.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Salvage Value"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_SALVAGE
        '
        Me.T_SALVAGE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_SALVAGE.Location = New System.Drawing.Point(164, 99)
        Me.T_SALVAGE.MaxLength = 100
        Me.T_SALVAGE.Name = "T_SALVAGE"
        Me.T_SALVAGE.Size = New System.Drawing.Size(200, 23)
        Me.T_SALVAGE.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Cost or Basic"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_COST
        '
        Me.T_COST.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_COST.Location = New System.Drawing.Point(164, 70)
        Me.T_COST.MaxLength = 100
        Me.T_COST.Name = "T_COST"
        Me.T_COST.Size = New System.Drawing.Size(200, 23)
        Me.T_COST.TabIndex = 5
        '
        'T_MONTH
        '
        Me.T_MONTH.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_MONTH.Location = New System.Drawing.Point(267, 186)
        Me.T_MONTH.MaxLength = 100
        Me.T_MONTH.Name = "T_MONTH"
        Me.T_MONTH.Size = New System.Drawing.Size(97, 23)
        Me.T_MONTH.TabIndex = 16
        '
        'L_CUS
        '
        Me.L_CUS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_CUS.Location = New System.Drawing.Point(8, 186)
        Me.L_CUS.Name = "L_CUS"
        Me.L_CUS.Size = New System.Drawing.Size(150, 23)
        Me.L_CUS.TabIndex = 13
        Me.L_CUS.Text = "Recovery Period (YY/MM)"
        Me.L_CUS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'T_YEAR
        '
        Me.T_YEAR.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_YEAR.Location = New System.Drawing.Point(164, 186)
        Me.T_YEAR.MaxLength = 100
        Me.T_YEAR.Name = "T_YEAR"
        Me.T_YEAR.Size = New System.Drawing.Size(97, 23)
        Me.T_YEAR.TabIndex = 15
        '
        'L_DATE
        '
        Me.L_DATE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_DATE.Location = New System.Drawing.Point(8, 41)
        Me.L_DATE.Name = "L_DATE"
        Me.L_DATE.Size = New System.Drawing.Size(150, 23)
        Me.L_DATE.TabIndex = 0
        Me.L_DATE.Text = "Depreciation Start Date"
        Me.L_DATE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'D_DATE_BEG
        '
        Me.D_DATE_BEG.CustomFormat = "MMM-yyyy"
        Me.D_DATE_BEG.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.D_DATE_BEG.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.D_DATE_BEG.Location = New System.Drawing.Point(164, 41)
        Me.D_DATE_BEG.Name = "D_DATE_BEG"
        Me.D_DATE_BEG.ShowUpDown = True
        Me.D_DATE_BEG.Size = New System.Drawing.Size(200, 23)
        Me.D_DATE_BEG.TabIndex = 1
        '
        'FA_ITE_SET
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 611)
        Me.Controls.Add(Me.TC)
        Me.Controls.Add(Me.MAIN)
        Me.Name = "FA_ITE_SET"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup Depreciation"
        Me.MAIN.ResumeLayout(False)
        Me.MAIN.PerformLayout()
        Me.TC.ResumeLayout(False)
        Me.TP1.ResumeLayout(False)
        Me.TP1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents MAIN As System.Windows.Forms.MenuStrip
    Friend WithEvents M_SAVE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M_CLOSE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TC As System.Windows.Forms.TabControl
    Friend WithEvents TP1 As System.Windows.Forms.TabPage
    Friend WithEvents L_DATE As System.Windows.Forms.Label
    Friend WithEvents D_DATE_BEG As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents T_SALVAGE As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents T_COST As System.Windows.Forms.TextBox
    Friend WithEvents T_MONTH As System.Windows.Forms.TextBox
    Friend WithEvents L_CUS As System.Windows.Forms.Label
    Friend WithEvents T_YEAR As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents C_METHOD As System.Windows.Forms.ComboBox
    Friend WithEvents L_DATE_PUR As System.Windows.Forms.Label
    Friend WithEvents D_DATE_PUR As System.Windows.Forms.DateTimePicker
    Friend WithEvents L_DEPRE As System.Windows.Forms.Label
    Friend WithEvents T_DEPRE As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents K_OB As System.Windows.Forms.CheckBox
    Friend WithEvents P_DATE_OB As System.Windows.Forms.Label
    Friend WithEvents L_DATE_OB As System.Windows.Forms.Label
    Friend WithEvents D_DATE_OB As System.Windows.Forms.DateTimePicker
End Class
