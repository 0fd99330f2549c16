<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FA_ITE_JE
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
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FA_ITE_JE))
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MAIN = New System.Windows.Forms.MenuStrip()
        Me.M_SAVE = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_CLOSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGV4 = New CustomClass.CustomDataGridView()
        Me.TC2 = New System.Windows.Forms.TabControl()
        Me.TP3 = New System.Windows.Forms.TabPage()
        Me.DGV3 = New CustomClass.CustomDataGridView()
        Me.TP4 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.L1 = New System.Windows.Forms.Label()
        Me.SC = New System.Windows.Forms.SplitContainer()
        Me.TC1 = New System.Windows.Forms.TabControl()
        Me.TP1 = New System.Windows.Forms.TabPage()
        Me.DGV1 = New CustomClass.CustomDataGridView()
        Me.TP2 = New System.Windows.Forms.TabPage()
        Me.DGV2 = New CustomClass.CustomDataGridView()
        Me.D_DATE = New System.Windows.Forms.DateTimePicker()
        Me.L2 = New System.Windows.Forms.Label()
        Me.MAIN.SuspendLayout()
        CType(Me.DGV4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TC2.SuspendLayout()
        Me.TP3.SuspendLayout()
        CType(Me.DGV3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP4.SuspendLayout()
        CType(Me.SC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SC.Panel1.SuspendLayout()
        Me.SC.Panel2.SuspendLayout()
        Me.SC.SuspendLayout()
        Me.TC1.SuspendLayout()
        Me.TP1.SuspendLayout()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP2.SuspendLayout()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.MAIN.TabIndex = 1
        '
        'M_SAVE
        '
        Me.M_SAVE.Name = "M_SAVE"
        Me.M_SAVE.Size = New System.Drawing.Size(128, 20)
        Me.M_SAVE.Text = "Post to Journal Entry"
        '
        'M_CLOSE
        '
        Me.M_CLOSE.Name = "M_CLOSE"
        Me.M_CLOSE.Size = New System.Drawing.Size(47, 20)
        Me.M_CLOSE.Text = "Close"
        '
        'DGV4
        '
        Me.DGV4.AllowUserToAddRows = False
        Me.DGV4.AllowUserToDeleteRows = False
        Me.DGV4.AllowUserToResizeRows = False
        Me.DGV4.BackgroundColor = System.Drawing.Color.White
        Me.DGV4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGV4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGV4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.DGV4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV4.GridColor = System.Drawing.SystemColors.Control
        Me.DGV4.IsDisplayRowNumber = True
        Me.DGV4.IsNumberDoubleFormatIndex = New String(-1) {}
        Me.DGV4.IsNumberDoubleIndex = New Integer(-1) {}
        Me.DGV4.IsNumberIntegerFormatIndex = New String(-1) {}
        Me.DGV4.IsNumberIntegerIndex = New Integer(-1) {}
        Me.DGV4.Location = New System.Drawing.Point(3, 3)
        Me.DGV4.Name = "DGV4"
        Me.DGV4.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.Padding = New System.Windows.Forms.Padding(4)
        Me.DGV4.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.DGV4.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV4.RowTemplate.Height = 23
        Me.DGV4.ShowButtonImage = CType(resources.GetObject("DGV4.ShowButtonImage"), System.Drawing.Image)
        Me.DGV4.ShowButtonIndex = New Integer(-1) {}
        Me.DGV4.ShowEditingIcon = False
        Me.DGV4.Size = New System.Drawing.Size(950, 248)
        Me.DGV4.TabIndex = 48
        '
        'TC2
        '
        Me.TC2.Controls.Add(Me.TP3)
        Me.TC2.Controls.Add(Me.TP4)
        Me.TC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC2.Location = New System.Drawing.Point(0, 0)
        Me.TC2.Name = "TC2"
        Me.TC2.SelectedIndex = 0
        Me.TC2.Size = New System.Drawing.Size(964, 282)
        Me.TC2.TabIndex = 49
        '
        'TP3
        '
        Me.TP3.BackColor = System.Drawing.SystemColors.Control
        Me.TP3.Controls.Add(Me.DGV3)
        Me.TP3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TP3.Location = New System.Drawing.Point(4, 24)
        Me.TP3.Name = "TP3"
        Me.TP3.Padding = New System.Windows.Forms.Padding(3)
        Me.TP3.Size = New System.Drawing.Size(956, 254)
        Me.TP3.TabIndex = 0
        Me.TP3.Text = "Account Summary"
        '
        'DGV3
        '
        Me.DGV3.AllowUserToAddRows = False
        Me.DGV3.AllowUserToDeleteRows = False
        Me.DGV3.AllowUserToResizeRows = False
        Me.DGV3.BackgroundColor = System.Drawing.Color.White
        Me.DGV3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGV3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGV3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.DGV3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV3.GridColor = System.Drawing.SystemColors.Control
        Me.DGV3.IsDisplayRowNumber = True
        Me.DGV3.IsNumberDoubleFormatIndex = New String(-1) {}
        Me.DGV3.IsNumberDoubleIndex = New Integer(-1) {}
        Me.DGV3.IsNumberIntegerFormatIndex = New String(-1) {}
        Me.DGV3.IsNumberIntegerIndex = New Integer(-1) {}
        Me.DGV3.Location = New System.Drawing.Point(3, 3)
        Me.DGV3.Name = "DGV3"
        Me.DGV3.ReadOnly = True
        Me.DGV3.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.Padding = New System.Windows.Forms.Padding(4)
        Me.DGV3.RowHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.DGV3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV3.RowTemplate.Height = 23
        Me.DGV3.ShowButtonImage = CType(resources.GetObject("DGV3.ShowButtonImage"), System.Drawing.Image)
        Me.DGV3.ShowButtonIndex = New Integer(-1) {}
        Me.DGV3.ShowEditingIcon = False
        Me.DGV3.Size = New System.Drawing.Size(950, 248)
        Me.DGV3.TabIndex = 49
        '
        'TP4
        '
        Me.TP4.BackColor = System.Drawing.SystemColors.Control
        Me.TP4.Controls.Add(Me.DGV4)
        Me.TP4.Location = New System.Drawing.Point(4, 24)
        Me.TP4.Name = "TP4"
        Me.TP4.Padding = New System.Windows.Forms.Padding(3)
        Me.TP4.Size = New System.Drawing.Size(956, 254)
        Me.TP4.TabIndex = 1
        Me.TP4.Text = "Account Detail"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Red
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(168, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(2, 23)
        Me.Label5.TabIndex = 50
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'L1
        '
        Me.L1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L1.Location = New System.Drawing.Point(12, 34)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(150, 23)
        Me.L1.TabIndex = 49
        Me.L1.Text = "Period ( Month/Year )"
        Me.L1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SC
        '
        Me.SC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SC.Location = New System.Drawing.Point(0, 63)
        Me.SC.Name = "SC"
        Me.SC.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SC.Panel1
        '
        Me.SC.Panel1.Controls.Add(Me.TC1)
        '
        'SC.Panel2
        '
        Me.SC.Panel2.Controls.Add(Me.TC2)
        Me.SC.Size = New System.Drawing.Size(964, 548)
        Me.SC.SplitterDistance = 262
        Me.SC.TabIndex = 53
        Me.SC.TabStop = False
        '
        'TC1
        '
        Me.TC1.Controls.Add(Me.TP1)
        Me.TC1.Controls.Add(Me.TP2)
        Me.TC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TC1.Location = New System.Drawing.Point(0, 0)
        Me.TC1.Name = "TC1"
        Me.TC1.SelectedIndex = 0
        Me.TC1.Size = New System.Drawing.Size(964, 262)
        Me.TC1.TabIndex = 50
        '
        'TP1
        '
        Me.TP1.BackColor = System.Drawing.SystemColors.Control
        Me.TP1.Controls.Add(Me.DGV1)
        Me.TP1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TP1.Location = New System.Drawing.Point(4, 24)
        Me.TP1.Name = "TP1"
        Me.TP1.Padding = New System.Windows.Forms.Padding(3)
        Me.TP1.Size = New System.Drawing.Size(956, 234)
        Me.TP1.TabIndex = 0
        Me.TP1.Text = "Item Group"
        '
        'DGV1
        '
        Me.DGV1.AllowUserToAddRows = False
        Me.DGV1.AllowUserToDeleteRows = False
        Me.DGV1.AllowUserToResizeRows = False
        Me.DGV1.BackgroundColor = System.Drawing.Color.White
        Me.DGV1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGV1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGV1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.DGV1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV1.GridColor = System.Drawing.SystemColors.Control
        Me.DGV1.IsDisplayRowNumber = True
        Me.DGV1.IsNumberDoubleFormatIndex = New String(-1) {}
        Me.DGV1.IsNumberDoubleIndex = New Integer(-1) {}
        Me.DGV1.IsNumberIntegerFormatIndex = New String(-1) {}
        Me.DGV1.IsNumberIntegerIndex = New Integer(-1) {}
        Me.DGV1.Location = New System.Drawing.Point(3, 3)
        Me.DGV1.Name = "DGV1"
        Me.DGV1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.Padding = New System.Windows.Forms.Padding(4)
        Me.DGV1.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.DGV1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV1.RowTemplate.Height = 23
        Me.DGV1.ShowButtonImage = CType(resources.GetObject("DGV1.ShowButtonImage"), System.Drawing.Image)
        Me.DGV1.ShowButtonIndex = New Integer(-1) {}
        Me.DGV1.ShowEditingIcon = False
        Me.DGV1.Size = New System.Drawing.Size(950, 228)
        Me.DGV1.TabIndex = 49
        '
        'TP2
        '
        Me.TP2.BackColor = System.Drawing.SystemColors.Control
        Me.TP2.Controls.Add(Me.DGV2)
        Me.TP2.Location = New System.Drawing.Point(4, 24)
        Me.TP2.Name = "TP2"
        Me.TP2.Padding = New System.Windows.Forms.Padding(3)
        Me.TP2.Size = New System.Drawing.Size(956, 234)
        Me.TP2.TabIndex = 1
        Me.TP2.Text = "Item"
        '
        'DGV2
        '
        Me.DGV2.AllowUserToAddRows = False
        Me.DGV2.AllowUserToDeleteRows = False
        Me.DGV2.AllowUserToResizeRows = False
        Me.DGV2.BackgroundColor = System.Drawing.Color.White
        Me.DGV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGV2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGV2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.DGV2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV2.GridColor = System.Drawing.SystemColors.Control
        Me.DGV2.IsDisplayRowNumber = True
        Me.DGV2.IsNumberDoubleFormatIndex = New String(-1) {}
        Me.DGV2.IsNumberDoubleIndex = New Integer(-1) {}
        Me.DGV2.IsNumberIntegerFormatIndex = New String(-1) {}
        Me.DGV2.IsNumberIntegerIndex = New Integer(-1) {}
        Me.DGV2.Location = New System.Drawing.Point(3, 3)
        Me.DGV2.Name = "DGV2"
        Me.DGV2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.Padding = New System.Windows.Forms.Padding(4)
        Me.DGV2.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.DGV2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV2.RowTemplate.Height = 23
        Me.DGV2.ShowButtonImage = CType(resources.GetObject("DGV2.ShowButtonImage"), System.Drawing.Image)
        Me.DGV2.ShowButtonIndex = New Integer(-1) {}
        Me.DGV2.ShowEditingIcon = False
        Me.DGV2.Size = New System.Drawing.Size(950, 228)
        Me.DGV2.TabIndex = 48
        '
        'D_DATE
        '
        Me.D_DATE.CustomFormat = "MMM-yyyy"
        Me.D_DATE.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.D_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.D_DATE.Location = New System.Drawing.Point(169, 34)
        Me.D_DATE.Name = "D_DATE"
        Me.D_DATE.ShowUpDown = True
        Me.D_DATE.Size = New System.Drawing.Size(100, 23)
        Me.D_DATE.TabIndex = 54
        '
        'L2
        '
        Me.L2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L2.Location = New System.Drawing.Point(295, 34)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(657, 23)
        Me.L2.TabIndex = 55
        Me.L2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FA_ITE_JE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 611)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.SC)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.MAIN)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.D_DATE)
        Me.MinimumSize = New System.Drawing.Size(865, 500)
        Me.Name = "FA_ITE_JE"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "FA_ITE_JE"
        Me.Text = "Post to Journal Entry"
        Me.MAIN.ResumeLayout(False)
        Me.MAIN.PerformLayout()
        CType(Me.DGV4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TC2.ResumeLayout(False)
        Me.TP3.ResumeLayout(False)
        CType(Me.DGV3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP4.ResumeLayout(False)
        Me.SC.Panel1.ResumeLayout(False)
        Me.SC.Panel2.ResumeLayout(False)
        CType(Me.SC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SC.ResumeLayout(False)
        Me.TC1.ResumeLayout(False)
        Me.TP1.ResumeLayout(False)
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP2.ResumeLayout(False)
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents MAIN As System.Windows.Forms.MenuStrip
    Friend WithEvents M_CLOSE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DGV4 As CustomClass.CustomDataGridView
    Friend WithEvents M_SAVE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TC2 As System.Windows.Forms.TabControl
    Friend WithEvents TP3 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents SC As System.Windows.Forms.SplitContainer
    Friend WithEvents TP4 As System.Windows.Forms.TabPage
    Friend WithEvents TC1 As System.Windows.Forms.TabControl
    Friend WithEvents TP1 As System.Windows.Forms.TabPage
    Friend WithEvents TP2 As System.Windows.Forms.TabPage
    Public WithEvents DGV2 As CustomClass.CustomDataGridView
    Public WithEvents DGV1 As CustomClass.CustomDataGridView
    Public WithEvents DGV3 As CustomClass.CustomDataGridView
    Friend WithEvents D_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents L2 As System.Windows.Forms.Label
End Class
