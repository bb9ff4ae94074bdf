<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Form1))
        pbar1 = New ProgressBar()
        DataGridView1 = New DataGridView()
        addr = New DataGridViewTextBoxColumn()
        b0 = New DataGridViewTextBoxColumn()
        b1 = New DataGridViewTextBoxColumn()
        b2 = New DataGridViewTextBoxColumn()
        b3 = New DataGridViewTextBoxColumn()
        b4 = New DataGridViewTextBoxColumn()
        b5 = New DataGridViewTextBoxColumn()
        b6 = New DataGridViewTextBoxColumn()
        b7 = New DataGridViewTextBoxColumn()
        b8 = New DataGridViewTextBoxColumn()
        b9 = New DataGridViewTextBoxColumn()
        b10 = New DataGridViewTextBoxColumn()
        b11 = New DataGridViewTextBoxColumn()
        b12 = New DataGridViewTextBoxColumn()
        b13 = New DataGridViewTextBoxColumn()
        b14 = New DataGridViewTextBoxColumn()
        b15 = New DataGridViewTextBoxColumn()
        ascii = New DataGridViewTextBoxColumn()
        MenuStrip1 = New MenuStrip()
        FileToolStripMenuItem = New ToolStripMenuItem()
        OpenToolStripMenuItem = New ToolStripMenuItem()
        SaveToolStripMenuItem = New ToolStripMenuItem()
        ExitToolStripMenuItem = New ToolStripMenuItem()
        OpenFileDialog1 = New OpenFileDialog()
        sizeLabel = New Label()
        filenamelabel = New Label()
        writebutton = New Button()
        readbutton = New Button()
        verifybutton = New Button()
        protectbutton = New Button()
        unprotectbutton = New Button()
        erasebutton = New Button()
        ComboBox1 = New ComboBox()
        serialportlabel = New Label()
        connectbutton = New Button()
        connectionlabel = New Label()
        statuslabel = New Label()
        pbtimer = New Timer(components)
        resettimer = New Timer(components)
        errorlabel = New Label()
        SaveFileDialog1 = New SaveFileDialog()
        Timer1 = New Timer(components)
        Timer2 = New Timer(components)
        CType(DataGridView1, ComponentModel.ISupportInitialize).BeginInit()
        MenuStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' pbar1
        ' 
        pbar1.Location = New Point(2, 170)
        pbar1.MarqueeAnimationSpeed = 500
        pbar1.Name = "pbar1"
        pbar1.Size = New Size(920, 23)
        pbar1.Step = 1
        pbar1.TabIndex = 14
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {addr, b0, b1, b2, b3, b4, b5, b6, b7, b8, b9, b10, b11, b12, b13, b14, b15, ascii})
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = SystemColors.Window
        DataGridViewCellStyle1.Font = New Font("Cascadia Mono", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle1.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.False
        DataGridView1.DefaultCellStyle = DataGridViewCellStyle1
        DataGridView1.Location = New Point(2, 199)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.ReadOnly = True
        DataGridView1.Size = New Size(920, 523)
        DataGridView1.TabIndex = 0
        ' 
        ' addr
        ' 
        addr.HeaderText = "Address"
        addr.Name = "addr"
        addr.ReadOnly = True
        addr.SortMode = DataGridViewColumnSortMode.NotSortable
        ' 
        ' b0
        ' 
        b0.HeaderText = "0"
        b0.Name = "b0"
        b0.ReadOnly = True
        b0.Resizable = DataGridViewTriState.False
        b0.SortMode = DataGridViewColumnSortMode.NotSortable
        b0.Width = 40
        ' 
        ' b1
        ' 
        b1.HeaderText = "1"
        b1.Name = "b1"
        b1.ReadOnly = True
        b1.Resizable = DataGridViewTriState.False
        b1.SortMode = DataGridViewColumnSortMode.NotSortable
        b1.Width = 40
        ' 
        ' b2
        ' 
        b2.HeaderText = "2"
        b2.Name = "b2"
        b2.ReadOnly = True
        b2.Resizable = DataGridViewTriState.False
        b2.SortMode = DataGridViewColumnSortMode.NotSortable
        b2.Width = 40
        ' 
        ' b3
        ' 
        b3.HeaderText = "3"
        b3.Name = "b3"
        b3.ReadOnly = True
        b3.Resizable = DataGridViewTriState.False
        b3.SortMode = DataGridViewColumnSortMode.NotSortable
        b3.Width = 40
        ' 
        ' b4
        ' 
        b4.HeaderText = "4"
        b4.Name = "b4"
        b4.ReadOnly = True
        b4.Resizable = DataGridViewTriState.False
        b4.SortMode = DataGridViewColumnSortMode.NotSortable
        b4.Width = 40
        ' 
        ' b5
        ' 
        b5.HeaderText = "5"
        b5.Name = "b5"
        b5.ReadOnly = True
        b5.Resizable = DataGridViewTriState.False
        b5.SortMode = DataGridViewColumnSortMode.NotSortable
        b5.Width = 40
        ' 
        ' b6
        ' 
        b6.HeaderText = "6"
        b6.Name = "b6"
        b6.ReadOnly = True
        b6.SortMode = DataGridViewColumnSortMode.NotSortable
        b6.Width = 40
        ' 
        ' b7
        ' 
        b7.HeaderText = "7"
        b7.Name = "b7"
        b7.ReadOnly = True
        b7.SortMode = DataGridViewColumnSortMode.NotSortable
        b7.Width = 40
        ' 
        ' b8
        ' 
        b8.HeaderText = "8"
        b8.Name = "b8"
        b8.ReadOnly = True
        b8.SortMode = DataGridViewColumnSortMode.NotSortable
        b8.Width = 40
        ' 
        ' b9
        ' 
        b9.HeaderText = "9"
        b9.Name = "b9"
        b9.ReadOnly = True
        b9.SortMode = DataGridViewColumnSortMode.NotSortable
        b9.Width = 40
        ' 
        ' b10
        ' 
        b10.HeaderText = "A"
        b10.Name = "b10"
        b10.ReadOnly = True
        b10.SortMode = DataGridViewColumnSortMode.NotSortable
        b10.Width = 40
        ' 
        ' b11
        ' 
        b11.HeaderText = "B"
        b11.Name = "b11"
        b11.ReadOnly = True
        b11.SortMode = DataGridViewColumnSortMode.NotSortable
        b11.Width = 40
        ' 
        ' b12
        ' 
        b12.HeaderText = "C"
        b12.Name = "b12"
        b12.ReadOnly = True
        b12.SortMode = DataGridViewColumnSortMode.NotSortable
        b12.Width = 40
        ' 
        ' b13
        ' 
        b13.HeaderText = "D"
        b13.Name = "b13"
        b13.ReadOnly = True
        b13.SortMode = DataGridViewColumnSortMode.NotSortable
        b13.Width = 40
        ' 
        ' b14
        ' 
        b14.HeaderText = "E"
        b14.Name = "b14"
        b14.ReadOnly = True
        b14.SortMode = DataGridViewColumnSortMode.NotSortable
        b14.Width = 40
        ' 
        ' b15
        ' 
        b15.HeaderText = "F"
        b15.Name = "b15"
        b15.ReadOnly = True
        b15.SortMode = DataGridViewColumnSortMode.NotSortable
        b15.Width = 40
        ' 
        ' ascii
        ' 
        ascii.HeaderText = "ASCII"
        ascii.Name = "ascii"
        ascii.ReadOnly = True
        ascii.Width = 140
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.Items.AddRange(New ToolStripItem() {FileToolStripMenuItem})
        MenuStrip1.Location = New Point(0, 0)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Size = New Size(924, 24)
        MenuStrip1.TabIndex = 1
        MenuStrip1.Text = "MenuStrip1"
        ' 
        ' FileToolStripMenuItem
        ' 
        FileToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {OpenToolStripMenuItem, SaveToolStripMenuItem, ExitToolStripMenuItem})
        FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        FileToolStripMenuItem.Size = New Size(37, 20)
        FileToolStripMenuItem.Text = "File"
        ' 
        ' OpenToolStripMenuItem
        ' 
        OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        OpenToolStripMenuItem.Size = New Size(103, 22)
        OpenToolStripMenuItem.Text = "Open"
        ' 
        ' SaveToolStripMenuItem
        ' 
        SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        SaveToolStripMenuItem.Size = New Size(103, 22)
        SaveToolStripMenuItem.Text = "Save"
        ' 
        ' ExitToolStripMenuItem
        ' 
        ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        ExitToolStripMenuItem.Size = New Size(103, 22)
        ExitToolStripMenuItem.Text = "Exit"
        ' 
        ' OpenFileDialog1
        ' 
        OpenFileDialog1.FileName = "OpenFileDialog1"
        ' 
        ' sizeLabel
        ' 
        sizeLabel.AutoSize = True
        sizeLabel.Location = New Point(1, 126)
        sizeLabel.Name = "sizeLabel"
        sizeLabel.Size = New Size(30, 15)
        sizeLabel.TabIndex = 2
        sizeLabel.Text = "Size:"
        ' 
        ' filenamelabel
        ' 
        filenamelabel.AutoSize = True
        filenamelabel.Location = New Point(1, 106)
        filenamelabel.Name = "filenamelabel"
        filenamelabel.Size = New Size(28, 15)
        filenamelabel.TabIndex = 3
        filenamelabel.Text = "File:"
        ' 
        ' writebutton
        ' 
        writebutton.Enabled = False
        writebutton.Location = New Point(2, 27)
        writebutton.Name = "writebutton"
        writebutton.Size = New Size(75, 47)
        writebutton.TabIndex = 4
        writebutton.Text = "Write"
        writebutton.UseVisualStyleBackColor = True
        ' 
        ' readbutton
        ' 
        readbutton.Enabled = False
        readbutton.Location = New Point(83, 27)
        readbutton.Name = "readbutton"
        readbutton.Size = New Size(75, 47)
        readbutton.TabIndex = 5
        readbutton.Text = "Read"
        readbutton.UseVisualStyleBackColor = True
        ' 
        ' verifybutton
        ' 
        verifybutton.Enabled = False
        verifybutton.Location = New Point(164, 27)
        verifybutton.Name = "verifybutton"
        verifybutton.Size = New Size(75, 47)
        verifybutton.TabIndex = 6
        verifybutton.Text = "Verify"
        verifybutton.UseVisualStyleBackColor = True
        ' 
        ' protectbutton
        ' 
        protectbutton.Enabled = False
        protectbutton.Location = New Point(245, 27)
        protectbutton.Name = "protectbutton"
        protectbutton.Size = New Size(75, 47)
        protectbutton.TabIndex = 7
        protectbutton.Text = "Protect"
        protectbutton.UseVisualStyleBackColor = True
        ' 
        ' unprotectbutton
        ' 
        unprotectbutton.Enabled = False
        unprotectbutton.Location = New Point(326, 27)
        unprotectbutton.Name = "unprotectbutton"
        unprotectbutton.Size = New Size(75, 47)
        unprotectbutton.TabIndex = 8
        unprotectbutton.Text = "Unprotect"
        unprotectbutton.UseVisualStyleBackColor = True
        ' 
        ' erasebutton
        ' 
        erasebutton.Enabled = False
        erasebutton.Location = New Point(407, 27)
        erasebutton.Name = "erasebutton"
        erasebutton.Size = New Size(75, 47)
        erasebutton.TabIndex = 9
        erasebutton.Text = "Erase"
        erasebutton.UseVisualStyleBackColor = True
        ' 
        ' ComboBox1
        ' 
        ComboBox1.FormattingEnabled = True
        ComboBox1.Location = New Point(83, 80)
        ComboBox1.Name = "ComboBox1"
        ComboBox1.Size = New Size(121, 23)
        ComboBox1.TabIndex = 10
        ' 
        ' serialportlabel
        ' 
        serialportlabel.AutoSize = True
        serialportlabel.Location = New Point(12, 83)
        serialportlabel.Name = "serialportlabel"
        serialportlabel.Size = New Size(63, 15)
        serialportlabel.TabIndex = 11
        serialportlabel.Text = "Serial Port:"
        ' 
        ' connectbutton
        ' 
        connectbutton.Location = New Point(210, 80)
        connectbutton.Name = "connectbutton"
        connectbutton.Size = New Size(75, 23)
        connectbutton.TabIndex = 12
        connectbutton.Text = "Connect"
        connectbutton.UseVisualStyleBackColor = True
        ' 
        ' connectionlabel
        ' 
        connectionlabel.AutoSize = True
        connectionlabel.Location = New Point(291, 84)
        connectionlabel.Name = "connectionlabel"
        connectionlabel.Size = New Size(88, 15)
        connectionlabel.TabIndex = 13
        connectionlabel.Text = "Not Connected"
        ' 
        ' statuslabel
        ' 
        statuslabel.AutoSize = True
        statuslabel.Location = New Point(1, 149)
        statuslabel.Name = "statuslabel"
        statuslabel.Size = New Size(39, 15)
        statuslabel.TabIndex = 15
        statuslabel.Text = "Status"
        statuslabel.Visible = False
        ' 
        ' resettimer
        ' 
        resettimer.Interval = 2000
        ' 
        ' errorlabel
        ' 
        errorlabel.AutoSize = True
        errorlabel.Location = New Point(210, 126)
        errorlabel.Name = "errorlabel"
        errorlabel.Size = New Size(40, 15)
        errorlabel.TabIndex = 16
        errorlabel.Text = "Errors:"
        errorlabel.Visible = False
        ' 
        ' Timer2
        ' 
        Timer2.Interval = 1000
        ' 
        ' Form1
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(924, 748)
        Controls.Add(errorlabel)
        Controls.Add(statuslabel)
        Controls.Add(pbar1)
        Controls.Add(connectionlabel)
        Controls.Add(connectbutton)
        Controls.Add(serialportlabel)
        Controls.Add(ComboBox1)
        Controls.Add(erasebutton)
        Controls.Add(unprotectbutton)
        Controls.Add(protectbutton)
        Controls.Add(verifybutton)
        Controls.Add(readbutton)
        Controls.Add(writebutton)
        Controls.Add(filenamelabel)
        Controls.Add(sizeLabel)
        Controls.Add(DataGridView1)
        Controls.Add(MenuStrip1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MainMenuStrip = MenuStrip1
        Name = "Form1"
        Text = "Eeprom Programmer"
        CType(DataGridView1, ComponentModel.ISupportInitialize).EndInit()
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents sizeLabel As Label
    Friend WithEvents filenamelabel As Label
    Friend WithEvents writebutton As Button
    Friend WithEvents readbutton As Button
    Friend WithEvents verifybutton As Button
    Friend WithEvents protectbutton As Button
    Friend WithEvents unprotectbutton As Button
    Friend WithEvents erasebutton As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents serialportlabel As Label
    Friend WithEvents connectbutton As Button
    Friend WithEvents connectionlabel As Label
    Friend WithEvents pbar1 As ProgressBar
    Friend WithEvents statuslabel As Label
    Friend WithEvents pbtimer As Timer
    Friend WithEvents resettimer As Timer
    Friend WithEvents errorlabel As Label
    Friend WithEvents addr As DataGridViewTextBoxColumn
    Friend WithEvents b0 As DataGridViewTextBoxColumn
    Friend WithEvents b1 As DataGridViewTextBoxColumn
    Friend WithEvents b2 As DataGridViewTextBoxColumn
    Friend WithEvents b3 As DataGridViewTextBoxColumn
    Friend WithEvents b4 As DataGridViewTextBoxColumn
    Friend WithEvents b5 As DataGridViewTextBoxColumn
    Friend WithEvents b6 As DataGridViewTextBoxColumn
    Friend WithEvents b7 As DataGridViewTextBoxColumn
    Friend WithEvents b8 As DataGridViewTextBoxColumn
    Friend WithEvents b9 As DataGridViewTextBoxColumn
    Friend WithEvents b10 As DataGridViewTextBoxColumn
    Friend WithEvents b11 As DataGridViewTextBoxColumn
    Friend WithEvents b12 As DataGridViewTextBoxColumn
    Friend WithEvents b13 As DataGridViewTextBoxColumn
    Friend WithEvents b14 As DataGridViewTextBoxColumn
    Friend WithEvents b15 As DataGridViewTextBoxColumn
    Friend WithEvents ascii As DataGridViewTextBoxColumn
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Timer2 As Timer

End Class
