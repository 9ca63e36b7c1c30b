<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ICUpdtOP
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ICUpdtOP))
        Me.lblLine = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdSwBranch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdPrvw = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExt = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.txtMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FindGrid = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tQTY = New System.Windows.Forms.TextBox()
        Me.tamount = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.expirytype = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.stocktypedesc = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.finditemcode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FindItem = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.brancode = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.locadesc = New System.Windows.Forms.ComboBox()
        Me.BDel = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.BEdt = New System.Windows.Forms.Button()
        Me.BAdd = New System.Windows.Forms.Button()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.FindGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.Navy
        Me.lblLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine.Location = New System.Drawing.Point(0, 48)
        Me.lblLine.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(1568, 5)
        Me.lblLine.TabIndex = 1
        Me.lblLine.Text = "Label1"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSwBranch, Me.ToolStripSeparator1, Me.cmdPrvw, Me.ToolStripSeparator10, Me.cmdExt})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip.Size = New System.Drawing.Size(1568, 48)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.TabStop = True
        Me.ToolStrip.Text = "ToolStrip"
        '
        'cmdSwBranch
        '
        Me.cmdSwBranch.Image = CType(resources.GetObject("cmdSwBranch.Image"), System.Drawing.Image)
        Me.cmdSwBranch.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSwBranch.Name = "cmdSwBranch"
        Me.cmdSwBranch.Size = New System.Drawing.Size(125, 45)
        Me.cmdSwBranch.Tag = "F01-03"
        Me.cmdSwBranch.Text = "S&witch Branch"
        Me.cmdSwBranch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 48)
        '
        'cmdPrvw
        '
        Me.cmdPrvw.Image = CType(resources.GetObject("cmdPrvw.Image"), System.Drawing.Image)
        Me.cmdPrvw.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdPrvw.Name = "cmdPrvw"
        Me.cmdPrvw.Size = New System.Drawing.Size(76, 45)
        Me.cmdPrvw.Tag = "F01-07"
        Me.cmdPrvw.Text = "Pre&view"
        Me.cmdPrvw.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 48)
        '
        'cmdExt
        '
        Me.cmdExt.Image = CType(resources.GetObject("cmdExt.Image"), System.Drawing.Image)
        Me.cmdExt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdExt.Name = "cmdExt"
        Me.cmdExt.Size = New System.Drawing.Size(59, 45)
        Me.cmdExt.Tag = "F01-03"
        Me.cmdExt.Text = "&Close"
        Me.cmdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtMessage})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 850)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(2, 0, 21, 0)
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1568, 30)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'txtMessage
        '
        Me.txtMessage.ForeColor = System.Drawing.Color.Red
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(82, 25)
        Me.txtMessage.Text = "Message"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 53)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1568, 797)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage1.Size = New System.Drawing.Size(1560, 764)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Transaction"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.FindGrid)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 116)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1552, 548)
        Me.Panel1.TabIndex = 10
        '
        'FindGrid
        '
        Me.FindGrid.AllowUserToAddRows = False
        Me.FindGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FindGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FindGrid.Location = New System.Drawing.Point(0, 0)
        Me.FindGrid.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.FindGrid.Name = "FindGrid"
        Me.FindGrid.Size = New System.Drawing.Size(1552, 548)
        Me.FindGrid.TabIndex = 309
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Lavender
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.tQTY)
        Me.Panel5.Controls.Add(Me.tamount)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(4, 664)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1552, 95)
        Me.Panel5.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1238, 22)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 345
        Me.Label4.Text = "Amount"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(951, 23)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 20)
        Me.Label2.TabIndex = 343
        Me.Label2.Text = "Quantity"
        '
        'tQTY
        '
        Me.tQTY.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tQTY.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tQTY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tQTY.Enabled = False
        Me.tQTY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tQTY.ForeColor = System.Drawing.Color.Black
        Me.tQTY.Location = New System.Drawing.Point(932, 49)
        Me.tQTY.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tQTY.MaxLength = 20
        Me.tQTY.Name = "tQTY"
        Me.tQTY.ReadOnly = True
        Me.tQTY.Size = New System.Drawing.Size(130, 30)
        Me.tQTY.TabIndex = 342
        Me.tQTY.TabStop = False
        Me.tQTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tamount
        '
        Me.tamount.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tamount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tamount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tamount.Enabled = False
        Me.tamount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tamount.ForeColor = System.Drawing.Color.Black
        Me.tamount.Location = New System.Drawing.Point(1214, 49)
        Me.tamount.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tamount.MaxLength = 20
        Me.tamount.Name = "tamount"
        Me.tamount.ReadOnly = True
        Me.tamount.Size = New System.Drawing.Size(130, 30)
        Me.tamount.TabIndex = 340
        Me.tamount.TabStop = False
        Me.tamount.Text = " "
        Me.tamount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(868, 57)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 20)
        Me.Label7.TabIndex = 339
        Me.Label7.Text = "Total"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Lavender
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.expirytype)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.stocktypedesc)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.finditemcode)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.FindItem)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.brancode)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.locadesc)
        Me.Panel4.Controls.Add(Me.BDel)
        Me.Panel4.Controls.Add(Me.btnRefresh)
        Me.Panel4.Controls.Add(Me.BEdt)
        Me.Panel4.Controls.Add(Me.BAdd)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(4, 5)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1552, 111)
        Me.Panel4.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(1140, 20)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.TabIndex = 400
        Me.Label6.Text = "Expiry Type"
        '
        'expirytype
        '
        Me.expirytype.BackColor = System.Drawing.Color.White
        Me.expirytype.FormattingEnabled = True
        Me.expirytype.Items.AddRange(New Object() {"ALL", "EXPIRED", "NOT-EXPIRED"})
        Me.expirytype.Location = New System.Drawing.Point(1124, 43)
        Me.expirytype.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.expirytype.Name = "expirytype"
        Me.expirytype.Size = New System.Drawing.Size(150, 28)
        Me.expirytype.TabIndex = 399
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(986, 20)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 20)
        Me.Label5.TabIndex = 398
        Me.Label5.Text = "Stock Type :"
        '
        'stocktypedesc
        '
        Me.stocktypedesc.BackColor = System.Drawing.Color.White
        Me.stocktypedesc.FormattingEnabled = True
        Me.stocktypedesc.Location = New System.Drawing.Point(966, 43)
        Me.stocktypedesc.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.stocktypedesc.Name = "stocktypedesc"
        Me.stocktypedesc.Size = New System.Drawing.Size(150, 28)
        Me.stocktypedesc.TabIndex = 397
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(454, 20)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 20)
        Me.Label3.TabIndex = 396
        Me.Label3.Text = "Item Code"
        '
        'finditemcode
        '
        Me.finditemcode.BackColor = System.Drawing.Color.White
        Me.finditemcode.Location = New System.Drawing.Point(438, 44)
        Me.finditemcode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.finditemcode.Name = "finditemcode"
        Me.finditemcode.Size = New System.Drawing.Size(163, 26)
        Me.finditemcode.TabIndex = 395
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(700, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 20)
        Me.Label1.TabIndex = 394
        Me.Label1.Text = "Find Item :"
        '
        'FindItem
        '
        Me.FindItem.BackColor = System.Drawing.Color.White
        Me.FindItem.Location = New System.Drawing.Point(609, 44)
        Me.FindItem.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.FindItem.Name = "FindItem"
        Me.FindItem.Size = New System.Drawing.Size(349, 26)
        Me.FindItem.TabIndex = 393
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(22, 7)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 20)
        Me.Label19.TabIndex = 392
        Me.Label19.Text = "Branch#"
        '
        'brancode
        '
        Me.brancode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.brancode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.brancode.BackColor = System.Drawing.Color.Lavender
        Me.brancode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.brancode.ForeColor = System.Drawing.Color.Black
        Me.brancode.Location = New System.Drawing.Point(15, 29)
        Me.brancode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.brancode.MaxLength = 50
        Me.brancode.Name = "brancode"
        Me.brancode.ReadOnly = True
        Me.brancode.Size = New System.Drawing.Size(86, 30)
        Me.brancode.TabIndex = 391
        Me.brancode.TabStop = False
        Me.brancode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(254, 20)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(137, 20)
        Me.Label13.TabIndex = 342
        Me.Label13.Text = "Store Location :"
        '
        'locadesc
        '
        Me.locadesc.BackColor = System.Drawing.Color.White
        Me.locadesc.FormattingEnabled = True
        Me.locadesc.Location = New System.Drawing.Point(233, 43)
        Me.locadesc.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.locadesc.Name = "locadesc"
        Me.locadesc.Size = New System.Drawing.Size(197, 28)
        Me.locadesc.TabIndex = 341
        '
        'BDel
        '
        Me.BDel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BDel.Location = New System.Drawing.Point(120, 71)
        Me.BDel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BDel.Name = "BDel"
        Me.BDel.Size = New System.Drawing.Size(104, 31)
        Me.BDel.TabIndex = 340
        Me.BDel.TabStop = False
        Me.BDel.Text = "&Delete"
        Me.BDel.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(1282, 36)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(56, 42)
        Me.btnRefresh.TabIndex = 339
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'BEdt
        '
        Me.BEdt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BEdt.Location = New System.Drawing.Point(120, 39)
        Me.BEdt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BEdt.Name = "BEdt"
        Me.BEdt.Size = New System.Drawing.Size(104, 31)
        Me.BEdt.TabIndex = 337
        Me.BEdt.TabStop = False
        Me.BEdt.Text = "&Edit"
        Me.BEdt.UseVisualStyleBackColor = False
        '
        'BAdd
        '
        Me.BAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BAdd.Location = New System.Drawing.Point(120, 5)
        Me.BAdd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BAdd.Name = "BAdd"
        Me.BAdd.Size = New System.Drawing.Size(104, 31)
        Me.BAdd.TabIndex = 338
        Me.BAdd.TabStop = False
        Me.BAdd.Text = "&Add"
        Me.BAdd.UseVisualStyleBackColor = False
        '
        'ICUpdtOP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1568, 880)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "ICUpdtOP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.FindGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdPrvw As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExt As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents txtMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BAdd As System.Windows.Forms.Button
    Friend WithEvents BEdt As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FindGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents tamount As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents tQTY As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BDel As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents locadesc As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents brancode As System.Windows.Forms.TextBox
    Friend WithEvents cmdSwBranch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents finditemcode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FindItem As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents stocktypedesc As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents expirytype As System.Windows.Forms.ComboBox
End Class
