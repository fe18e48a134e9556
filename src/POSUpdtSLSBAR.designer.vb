Partial Class POSUpdtSLSBAR
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(POSUpdtSLSBAR))
        Me.lblLine = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.cmdNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdEdt = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSav = New System.Windows.Forms.ToolStripButton()
        Me.cmdRev = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdInvcsPict = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrnt = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdPrev = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExt = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.txtMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Cntr = New System.Windows.Forms.Panel()
        Me.netbal = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cardrec = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gbalance = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cashret = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cashrec = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tnetamnt = New System.Windows.Forms.TextBox()
        Me.discpct = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tdiscamnt = New System.Windows.Forms.TextBox()
        Me.tamount = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.itemcode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.finditemdesc = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cnicno = New System.Windows.Forms.TextBox()
        Me.prtyname = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.telno = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.brancode = New System.Windows.Forms.TextBox()
        Me.vochtime = New System.Windows.Forms.TextBox()
        Me.isCancel = New System.Windows.Forms.Label()
        Me.BAdd = New System.Windows.Forms.Button()
        Me.BDel = New System.Windows.Forms.Button()
        Me.vochdate = New System.Windows.Forms.DateTimePicker()
        Me.vochtype = New System.Windows.Forms.TextBox()
        Me.vochno = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FindGrid = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.findvochno = New System.Windows.Forms.TextBox()
        Me.FindItem = New System.Windows.Forms.TextBox()
        Me.FindNow = New System.Windows.Forms.Button()
        Me.ToolStrip.SuspendLayout
        Me.StatusStrip1.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        CType(Me.DataGridView2,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Cntr.SuspendLayout
        CType(Me.DataGridView1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel1.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.TabPage2.SuspendLayout
        CType(Me.FindGrid,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel5.SuspendLayout
        Me.SuspendLayout
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.Navy
        Me.lblLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine.Location = New System.Drawing.Point(0, 43)
        Me.lblLine.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(1777, 4)
        Me.lblLine.TabIndex = 1
        Me.lblLine.Text = "Label1"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNew, Me.ToolStripSeparator1, Me.cmdEdt, Me.ToolStripSeparator3, Me.cmdSav, Me.cmdRev, Me.ToolStripSeparator4, Me.cmdDel, Me.ToolStripSeparator5, Me.cmdInvcsPict, Me.cmdPrnt, Me.ToolStripSeparator10, Me.cmdPrev, Me.ToolStripSeparator7, Me.cmdNext, Me.ToolStripSeparator6, Me.cmdExt})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1777, 43)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.TabStop = True
        Me.ToolStrip.Text = "ToolStrip"
        '
        'cmdNew
        '
        Me.cmdNew.AutoSize = false
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"),System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(40, 33)
        Me.cmdNew.Tag = "F01-08"
        Me.cmdNew.Text = "&New"
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 43)
        '
        'cmdEdt
        '
        Me.cmdEdt.AutoSize = false
        Me.cmdEdt.Image = CType(resources.GetObject("cmdEdt.Image"),System.Drawing.Image)
        Me.cmdEdt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEdt.Name = "cmdEdt"
        Me.cmdEdt.Size = New System.Drawing.Size(40, 33)
        Me.cmdEdt.Text = "&Edit"
        Me.cmdEdt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 43)
        '
        'cmdSav
        '
        Me.cmdSav.AutoSize = false
        Me.cmdSav.Image = CType(resources.GetObject("cmdSav.Image"),System.Drawing.Image)
        Me.cmdSav.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSav.Name = "cmdSav"
        Me.cmdSav.Size = New System.Drawing.Size(40, 33)
        Me.cmdSav.Tag = "F01-04"
        Me.cmdSav.Text = "&Save"
        Me.cmdSav.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdRev
        '
        Me.cmdRev.AutoSize = false
        Me.cmdRev.Image = CType(resources.GetObject("cmdRev.Image"),System.Drawing.Image)
        Me.cmdRev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdRev.Name = "cmdRev"
        Me.cmdRev.Size = New System.Drawing.Size(40, 33)
        Me.cmdRev.Tag = "F01-06"
        Me.cmdRev.Text = "&Undo"
        Me.cmdRev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 43)
        '
        'cmdDel
        '
        Me.cmdDel.ForeColor = System.Drawing.Color.Maroon
        Me.cmdDel.Image = CType(resources.GetObject("cmdDel.Image"),System.Drawing.Image)
        Me.cmdDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(108, 40)
        Me.cmdDel.Tag = "E01-02"
        Me.cmdDel.Text = "Ca&ncel Invoice"
        Me.cmdDel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 43)
        '
        'cmdInvcsPict
        '
        Me.cmdInvcsPict.Image = CType(resources.GetObject("cmdInvcsPict.Image"),System.Drawing.Image)
        Me.cmdInvcsPict.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdInvcsPict.Name = "cmdInvcsPict"
        Me.cmdInvcsPict.Size = New System.Drawing.Size(131, 40)
        Me.cmdInvcsPict.Tag = "F01-07"
        Me.cmdInvcsPict.Text = "Sales Slip Preview"
        Me.cmdInvcsPict.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdPrnt
        '
        Me.cmdPrnt.Image = CType(resources.GetObject("cmdPrnt.Image"),System.Drawing.Image)
        Me.cmdPrnt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdPrnt.Name = "cmdPrnt"
        Me.cmdPrnt.Size = New System.Drawing.Size(110, 40)
        Me.cmdPrnt.Tag = "F01-08"
        Me.cmdPrnt.Text = "Sales Slip Print"
        Me.cmdPrnt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 43)
        '
        'cmdPrev
        '
        Me.cmdPrev.Image = CType(resources.GetObject("cmdPrev.Image"),System.Drawing.Image)
        Me.cmdPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(68, 40)
        Me.cmdPrev.Text = "P&revious"
        Me.cmdPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 43)
        '
        'cmdNext
        '
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"),System.Drawing.Image)
        Me.cmdNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(44, 40)
        Me.cmdNext.Text = "Nex&t"
        Me.cmdNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 43)
        '
        'cmdExt
        '
        Me.cmdExt.AutoSize = false
        Me.cmdExt.Image = CType(resources.GetObject("cmdExt.Image"),System.Drawing.Image)
        Me.cmdExt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdExt.Name = "cmdExt"
        Me.cmdExt.Size = New System.Drawing.Size(40, 33)
        Me.cmdExt.Tag = "F01-03"
        Me.cmdExt.Text = "&Close"
        Me.cmdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtMessage})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 710)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1777, 25)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'txtMessage
        '
        Me.txtMessage.ForeColor = System.Drawing.Color.Red
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(67, 20)
        Me.txtMessage.Text = "Message"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 47)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1777, 663)
        Me.Panel2.TabIndex = 6
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1777, 663)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridView2)
        Me.TabPage1.Controls.Add(Me.Cntr)
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(1769, 634)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Transaction"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'DataGridView2
        '
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.Lavender
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(716, 106)
        Me.DataGridView2.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = true
        Me.DataGridView2.Size = New System.Drawing.Size(666, 456)
        Me.DataGridView2.TabIndex = 31
        '
        'Cntr
        '
        Me.Cntr.BackColor = System.Drawing.Color.AliceBlue
        Me.Cntr.Controls.Add(Me.netbal)
        Me.Cntr.Controls.Add(Me.Label13)
        Me.Cntr.Controls.Add(Me.cardrec)
        Me.Cntr.Controls.Add(Me.Label6)
        Me.Cntr.Controls.Add(Me.gbalance)
        Me.Cntr.Controls.Add(Me.Label5)
        Me.Cntr.Controls.Add(Me.cashret)
        Me.Cntr.Controls.Add(Me.Label4)
        Me.Cntr.Controls.Add(Me.cashrec)
        Me.Cntr.Controls.Add(Me.Label3)
        Me.Cntr.Controls.Add(Me.tnetamnt)
        Me.Cntr.Controls.Add(Me.discpct)
        Me.Cntr.Controls.Add(Me.Label1)
        Me.Cntr.Controls.Add(Me.Label9)
        Me.Cntr.Controls.Add(Me.tdiscamnt)
        Me.Cntr.Controls.Add(Me.tamount)
        Me.Cntr.Controls.Add(Me.Label7)
        Me.Cntr.Dock = System.Windows.Forms.DockStyle.Right
        Me.Cntr.Location = New System.Drawing.Point(1382, 106)
        Me.Cntr.Margin = New System.Windows.Forms.Padding(4)
        Me.Cntr.Name = "Cntr"
        Me.Cntr.Size = New System.Drawing.Size(383, 456)
        Me.Cntr.TabIndex = 30
        '
        'netbal
        '
        Me.netbal.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.netbal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.netbal.BackColor = System.Drawing.Color.AntiqueWhite
        Me.netbal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.netbal.ForeColor = System.Drawing.Color.Black
        Me.netbal.Location = New System.Drawing.Point(234, 338)
        Me.netbal.Margin = New System.Windows.Forms.Padding(4)
        Me.netbal.MaxLength = 20
        Me.netbal.Name = "netbal"
        Me.netbal.ReadOnly = true
        Me.netbal.Size = New System.Drawing.Size(124, 26)
        Me.netbal.TabIndex = 377
        Me.netbal.TabStop = false
        Me.netbal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(138, 343)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 17)
        Me.Label13.TabIndex = 382
        Me.Label13.Text = "BALANCE"
        '
        'cardrec
        '
        Me.cardrec.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cardrec.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cardrec.BackColor = System.Drawing.Color.White
        Me.cardrec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cardrec.ForeColor = System.Drawing.Color.Black
        Me.cardrec.Location = New System.Drawing.Point(234, 142)
        Me.cardrec.Margin = New System.Windows.Forms.Padding(4)
        Me.cardrec.MaxLength = 20
        Me.cardrec.Name = "cardrec"
        Me.cardrec.Size = New System.Drawing.Size(124, 26)
        Me.cardrec.TabIndex = 7
        Me.cardrec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(128, 147)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 17)
        Me.Label6.TabIndex = 381
        Me.Label6.Text = "Credit Card"
        '
        'gbalance
        '
        Me.gbalance.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.gbalance.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.gbalance.BackColor = System.Drawing.Color.AntiqueWhite
        Me.gbalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.gbalance.ForeColor = System.Drawing.Color.Black
        Me.gbalance.Location = New System.Drawing.Point(234, 176)
        Me.gbalance.Margin = New System.Windows.Forms.Padding(4)
        Me.gbalance.MaxLength = 20
        Me.gbalance.Name = "gbalance"
        Me.gbalance.ReadOnly = true
        Me.gbalance.Size = New System.Drawing.Size(124, 26)
        Me.gbalance.TabIndex = 374
        Me.gbalance.TabStop = false
        Me.gbalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(39, 181)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(187, 17)
        Me.Label5.TabIndex = 380
        Me.Label5.Text = "Balance after CreditCard"
        '
        'cashret
        '
        Me.cashret.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cashret.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cashret.BackColor = System.Drawing.Color.Lavender
        Me.cashret.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cashret.ForeColor = System.Drawing.Color.Black
        Me.cashret.Location = New System.Drawing.Point(234, 271)
        Me.cashret.Margin = New System.Windows.Forms.Padding(4)
        Me.cashret.MaxLength = 20
        Me.cashret.Name = "cashret"
        Me.cashret.ReadOnly = true
        Me.cashret.Size = New System.Drawing.Size(124, 26)
        Me.cashret.TabIndex = 376
        Me.cashret.TabStop = false
        Me.cashret.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(56, 276)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(158, 17)
        Me.Label4.TabIndex = 379
        Me.Label4.Text = "Cash to be Returned"
        '
        'cashrec
        '
        Me.cashrec.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cashrec.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cashrec.BackColor = System.Drawing.Color.White
        Me.cashrec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cashrec.ForeColor = System.Drawing.Color.Black
        Me.cashrec.Location = New System.Drawing.Point(234, 235)
        Me.cashrec.Margin = New System.Windows.Forms.Padding(4)
        Me.cashrec.MaxLength = 20
        Me.cashrec.Name = "cashrec"
        Me.cashrec.Size = New System.Drawing.Size(124, 26)
        Me.cashrec.TabIndex = 8
        Me.cashrec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(98, 241)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 17)
        Me.Label3.TabIndex = 378
        Me.Label3.Text = "Cash Received"
        '
        'tnetamnt
        '
        Me.tnetamnt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tnetamnt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tnetamnt.BackColor = System.Drawing.Color.AntiqueWhite
        Me.tnetamnt.Enabled = false
        Me.tnetamnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tnetamnt.ForeColor = System.Drawing.Color.Black
        Me.tnetamnt.Location = New System.Drawing.Point(234, 87)
        Me.tnetamnt.Margin = New System.Windows.Forms.Padding(4)
        Me.tnetamnt.MaxLength = 20
        Me.tnetamnt.Name = "tnetamnt"
        Me.tnetamnt.ReadOnly = true
        Me.tnetamnt.Size = New System.Drawing.Size(124, 26)
        Me.tnetamnt.TabIndex = 353
        Me.tnetamnt.TabStop = false
        Me.tnetamnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'discpct
        '
        Me.discpct.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.discpct.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.discpct.BackColor = System.Drawing.Color.White
        Me.discpct.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.discpct.ForeColor = System.Drawing.Color.Black
        Me.discpct.Location = New System.Drawing.Point(165, 53)
        Me.discpct.Margin = New System.Windows.Forms.Padding(4)
        Me.discpct.MaxLength = 20
        Me.discpct.Name = "discpct"
        Me.discpct.Size = New System.Drawing.Size(60, 26)
        Me.discpct.TabIndex = 6
        Me.discpct.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 58)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 17)
        Me.Label1.TabIndex = 351
        Me.Label1.Text = "Less : Discount %"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label9.Location = New System.Drawing.Point(70, 93)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(148, 17)
        Me.Label9.TabIndex = 350
        Me.Label9.Text = "Net Invoice Amount"
        '
        'tdiscamnt
        '
        Me.tdiscamnt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tdiscamnt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tdiscamnt.BackColor = System.Drawing.Color.AntiqueWhite
        Me.tdiscamnt.Enabled = false
        Me.tdiscamnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tdiscamnt.ForeColor = System.Drawing.Color.Black
        Me.tdiscamnt.Location = New System.Drawing.Point(234, 53)
        Me.tdiscamnt.Margin = New System.Windows.Forms.Padding(4)
        Me.tdiscamnt.MaxLength = 20
        Me.tdiscamnt.Name = "tdiscamnt"
        Me.tdiscamnt.ReadOnly = true
        Me.tdiscamnt.Size = New System.Drawing.Size(124, 26)
        Me.tdiscamnt.TabIndex = 349
        Me.tdiscamnt.TabStop = false
        Me.tdiscamnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tamount
        '
        Me.tamount.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tamount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tamount.BackColor = System.Drawing.Color.AntiqueWhite
        Me.tamount.Enabled = false
        Me.tamount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.tamount.ForeColor = System.Drawing.Color.Black
        Me.tamount.Location = New System.Drawing.Point(234, 18)
        Me.tamount.Margin = New System.Windows.Forms.Padding(4)
        Me.tamount.MaxLength = 20
        Me.tamount.Name = "tamount"
        Me.tamount.ReadOnly = true
        Me.tamount.Size = New System.Drawing.Size(124, 26)
        Me.tamount.TabIndex = 348
        Me.tamount.TabStop = false
        Me.tamount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.Location = New System.Drawing.Point(98, 24)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 17)
        Me.Label7.TabIndex = 347
        Me.Label7.Text = "Invoice Amount"
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridView1.Location = New System.Drawing.Point(4, 106)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = true
        Me.DataGridView1.Size = New System.Drawing.Size(712, 456)
        Me.DataGridView1.TabIndex = 24
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.itemcode)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.finditemdesc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(4, 562)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1761, 68)
        Me.Panel1.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Location = New System.Drawing.Point(12, 21)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 17)
        Me.Label14.TabIndex = 372
        Me.Label14.Text = "Item Code:"
        '
        'itemcode
        '
        Me.itemcode.BackColor = System.Drawing.Color.White
        Me.itemcode.ForeColor = System.Drawing.Color.DarkGreen
        Me.itemcode.Location = New System.Drawing.Point(98, 18)
        Me.itemcode.Margin = New System.Windows.Forms.Padding(4)
        Me.itemcode.MaxLength = 0
        Me.itemcode.Name = "itemcode"
        Me.itemcode.Size = New System.Drawing.Size(345, 22)
        Me.itemcode.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(785, 21)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 370
        Me.Label2.Text = "Find Item"
        '
        'finditemdesc
        '
        Me.finditemdesc.BackColor = System.Drawing.Color.White
        Me.finditemdesc.ForeColor = System.Drawing.Color.DarkGreen
        Me.finditemdesc.Location = New System.Drawing.Point(871, 18)
        Me.finditemdesc.Margin = New System.Windows.Forms.Padding(4)
        Me.finditemdesc.MaxLength = 0
        Me.finditemdesc.Name = "finditemdesc"
        Me.finditemdesc.Size = New System.Drawing.Size(345, 22)
        Me.finditemdesc.TabIndex = 369
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LightGray
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.cnicno)
        Me.Panel3.Controls.Add(Me.prtyname)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Controls.Add(Me.telno)
        Me.Panel3.Controls.Add(Me.Label33)
        Me.Panel3.Controls.Add(Me.brancode)
        Me.Panel3.Controls.Add(Me.vochtime)
        Me.Panel3.Controls.Add(Me.isCancel)
        Me.Panel3.Controls.Add(Me.BAdd)
        Me.Panel3.Controls.Add(Me.BDel)
        Me.Panel3.Controls.Add(Me.vochdate)
        Me.Panel3.Controls.Add(Me.vochtype)
        Me.Panel3.Controls.Add(Me.vochno)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(4, 4)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1761, 102)
        Me.Panel3.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.Location = New System.Drawing.Point(641, 44)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 17)
        Me.Label15.TabIndex = 414
        Me.Label15.Text = "CNIC No."
        Me.Label15.Visible = false
        '
        'cnicno
        '
        Me.cnicno.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cnicno.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cnicno.BackColor = System.Drawing.Color.White
        Me.cnicno.Font = New System.Drawing.Font("Times New Roman", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cnicno.ForeColor = System.Drawing.Color.Black
        Me.cnicno.Location = New System.Drawing.Point(712, 39)
        Me.cnicno.Margin = New System.Windows.Forms.Padding(4)
        Me.cnicno.MaxLength = 50
        Me.cnicno.Name = "cnicno"
        Me.cnicno.ReadOnly = true
        Me.cnicno.Size = New System.Drawing.Size(220, 25)
        Me.cnicno.TabIndex = 4
        Me.cnicno.Visible = false
        '
        'prtyname
        '
        Me.prtyname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.prtyname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.prtyname.BackColor = System.Drawing.Color.White
        Me.prtyname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.prtyname.Location = New System.Drawing.Point(212, 38)
        Me.prtyname.Margin = New System.Windows.Forms.Padding(4)
        Me.prtyname.MaxLength = 50
        Me.prtyname.Multiline = true
        Me.prtyname.Name = "prtyname"
        Me.prtyname.ReadOnly = true
        Me.prtyname.Size = New System.Drawing.Size(413, 24)
        Me.prtyname.TabIndex = 2
        '
        'Label32
        '
        Me.Label32.AutoSize = true
        Me.Label32.Location = New System.Drawing.Point(123, 68)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(82, 17)
        Me.Label32.TabIndex = 413
        Me.Label32.Text = "Contact No."
        '
        'telno
        '
        Me.telno.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.telno.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.telno.BackColor = System.Drawing.Color.White
        Me.telno.Font = New System.Drawing.Font("Times New Roman", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.telno.ForeColor = System.Drawing.Color.Black
        Me.telno.Location = New System.Drawing.Point(212, 65)
        Me.telno.Margin = New System.Windows.Forms.Padding(4)
        Me.telno.MaxLength = 50
        Me.telno.Name = "telno"
        Me.telno.ReadOnly = true
        Me.telno.Size = New System.Drawing.Size(190, 25)
        Me.telno.TabIndex = 3
        '
        'Label33
        '
        Me.Label33.AutoSize = true
        Me.Label33.Location = New System.Drawing.Point(140, 39)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(68, 17)
        Me.Label33.TabIndex = 412
        Me.Label33.Text = "Customer"
        '
        'brancode
        '
        Me.brancode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.brancode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.brancode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.brancode.Location = New System.Drawing.Point(637, 6)
        Me.brancode.Margin = New System.Windows.Forms.Padding(4)
        Me.brancode.MaxLength = 0
        Me.brancode.Name = "brancode"
        Me.brancode.ReadOnly = true
        Me.brancode.Size = New System.Drawing.Size(75, 23)
        Me.brancode.TabIndex = 367
        Me.brancode.TabStop = false
        '
        'vochtime
        '
        Me.vochtime.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.vochtime.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.vochtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.vochtime.Location = New System.Drawing.Point(365, 7)
        Me.vochtime.Margin = New System.Windows.Forms.Padding(4)
        Me.vochtime.MaxLength = 0
        Me.vochtime.Name = "vochtime"
        Me.vochtime.ReadOnly = true
        Me.vochtime.Size = New System.Drawing.Size(111, 23)
        Me.vochtime.TabIndex = 366
        Me.vochtime.TabStop = false
        '
        'isCancel
        '
        Me.isCancel.AutoSize = true
        Me.isCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.isCancel.ForeColor = System.Drawing.Color.Red
        Me.isCancel.Location = New System.Drawing.Point(1364, 12)
        Me.isCancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.isCancel.Name = "isCancel"
        Me.isCancel.Size = New System.Drawing.Size(144, 17)
        Me.isCancel.TabIndex = 363
        Me.isCancel.Text = "<< CANCELLED >>"
        Me.isCancel.Visible = false
        '
        'BAdd
        '
        Me.BAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.BAdd.BackgroundImage = CType(resources.GetObject("BAdd.BackgroundImage"),System.Drawing.Image)
        Me.BAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BAdd.Location = New System.Drawing.Point(8, 6)
        Me.BAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.BAdd.Name = "BAdd"
        Me.BAdd.Size = New System.Drawing.Size(44, 28)
        Me.BAdd.TabIndex = 20
        Me.BAdd.TabStop = false
        Me.BAdd.UseVisualStyleBackColor = false
        '
        'BDel
        '
        Me.BDel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.BDel.BackgroundImage = CType(resources.GetObject("BDel.BackgroundImage"),System.Drawing.Image)
        Me.BDel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BDel.Location = New System.Drawing.Point(60, 6)
        Me.BDel.Margin = New System.Windows.Forms.Padding(4)
        Me.BDel.Name = "BDel"
        Me.BDel.Size = New System.Drawing.Size(43, 28)
        Me.BDel.TabIndex = 21
        Me.BDel.TabStop = false
        Me.BDel.UseVisualStyleBackColor = false
        '
        'vochdate
        '
        Me.vochdate.CustomFormat = "dd/MMM/yyyy"
        Me.vochdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.vochdate.Location = New System.Drawing.Point(212, 7)
        Me.vochdate.Margin = New System.Windows.Forms.Padding(4)
        Me.vochdate.Name = "vochdate"
        Me.vochdate.Size = New System.Drawing.Size(137, 22)
        Me.vochdate.TabIndex = 1
        Me.vochdate.TabStop = false
        '
        'vochtype
        '
        Me.vochtype.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.vochtype.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.vochtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.vochtype.Location = New System.Drawing.Point(721, 7)
        Me.vochtype.Margin = New System.Windows.Forms.Padding(4)
        Me.vochtype.MaxLength = 0
        Me.vochtype.Name = "vochtype"
        Me.vochtype.ReadOnly = true
        Me.vochtype.Size = New System.Drawing.Size(68, 23)
        Me.vochtype.TabIndex = 6
        Me.vochtype.TabStop = false
        '
        'vochno
        '
        Me.vochno.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.vochno.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.vochno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.vochno.Location = New System.Drawing.Point(797, 7)
        Me.vochno.Margin = New System.Windows.Forms.Padding(4)
        Me.vochno.MaxLength = 0
        Me.vochno.Name = "vochno"
        Me.vochno.ReadOnly = true
        Me.vochno.Size = New System.Drawing.Size(135, 23)
        Me.vochno.TabIndex = 7
        Me.vochno.TabStop = false
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label8.Location = New System.Drawing.Point(540, 7)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 17)
        Me.Label8.TabIndex = 338
        Me.Label8.Text = "Invoice No."
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label12.Location = New System.Drawing.Point(159, 12)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 17)
        Me.Label12.TabIndex = 343
        Me.Label12.Text = "Date"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FindGrid)
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(1769, 634)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "List View"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'FindGrid
        '
        Me.FindGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FindGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FindGrid.Location = New System.Drawing.Point(4, 4)
        Me.FindGrid.Margin = New System.Windows.Forms.Padding(4)
        Me.FindGrid.Name = "FindGrid"
        Me.FindGrid.Size = New System.Drawing.Size(1761, 535)
        Me.FindGrid.TabIndex = 60
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.findvochno)
        Me.Panel5.Controls.Add(Me.FindItem)
        Me.Panel5.Controls.Add(Me.FindNow)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(4, 539)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1761, 91)
        Me.Panel5.TabIndex = 61
        '
        'Label27
        '
        Me.Label27.AutoSize = true
        Me.Label27.Location = New System.Drawing.Point(247, 27)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(75, 17)
        Me.Label27.TabIndex = 368
        Me.Label27.Text = "Item Name"
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Location = New System.Drawing.Point(7, 28)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 17)
        Me.Label11.TabIndex = 364
        Me.Label11.Text = "Invoice No."
        '
        'findvochno
        '
        Me.findvochno.BackColor = System.Drawing.Color.AliceBlue
        Me.findvochno.ForeColor = System.Drawing.Color.DarkGreen
        Me.findvochno.Location = New System.Drawing.Point(97, 23)
        Me.findvochno.Margin = New System.Windows.Forms.Padding(4)
        Me.findvochno.MaxLength = 0
        Me.findvochno.Name = "findvochno"
        Me.findvochno.Size = New System.Drawing.Size(123, 22)
        Me.findvochno.TabIndex = 64
        '
        'FindItem
        '
        Me.FindItem.BackColor = System.Drawing.Color.AliceBlue
        Me.FindItem.ForeColor = System.Drawing.Color.DarkGreen
        Me.FindItem.Location = New System.Drawing.Point(332, 23)
        Me.FindItem.Margin = New System.Windows.Forms.Padding(4)
        Me.FindItem.MaxLength = 0
        Me.FindItem.Name = "FindItem"
        Me.FindItem.Size = New System.Drawing.Size(343, 22)
        Me.FindItem.TabIndex = 61
        '
        'FindNow
        '
        Me.FindNow.Location = New System.Drawing.Point(697, 14)
        Me.FindNow.Margin = New System.Windows.Forms.Padding(4)
        Me.FindNow.Name = "FindNow"
        Me.FindNow.Size = New System.Drawing.Size(88, 31)
        Me.FindNow.TabIndex = 60
        Me.FindNow.Text = "Find &Now"
        Me.FindNow.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FindNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FindNow.UseVisualStyleBackColor = true
        '
        'POSUpdtSLSBAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1777, 735)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.KeyPreview = true
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "POSUpdtSLSBAR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ToolStrip.ResumeLayout(false)
        Me.ToolStrip.PerformLayout
        Me.StatusStrip1.ResumeLayout(false)
        Me.StatusStrip1.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        CType(Me.DataGridView2,System.ComponentModel.ISupportInitialize).EndInit
        Me.Cntr.ResumeLayout(false)
        Me.Cntr.PerformLayout
        CType(Me.DataGridView1,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.Panel3.ResumeLayout(false)
        Me.Panel3.PerformLayout
        Me.TabPage2.ResumeLayout(false)
        CType(Me.FindGrid,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel5.ResumeLayout(false)
        Me.Panel5.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
End Class
