Partial Class GLUpdtRV
    Inherits System.Windows.Forms.Form
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GLUpdtRV))
        Me.lblLine = New System.Windows.Forms.Label
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.cmdSwBranch = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdNew = New System.Windows.Forms.ToolStripButton
        Me.cmdEdt = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdSav = New System.Windows.Forms.ToolStripButton
        Me.cmdRev = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdDel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdCopy = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdFind = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdPrvw = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdPrev = New System.Windows.Forms.ToolStripButton
        Me.cmdNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExt = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.txtMessage = New System.Windows.Forms.ToolStripStatusLabel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ShowRemarks = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.remarks = New System.Windows.Forms.TextBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TotAmount = New System.Windows.Forms.TextBox
        Me.txttotamount = New System.Windows.Forms.Label
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdView = New System.Windows.Forms.Button
        Me.txtdocname = New System.Windows.Forms.Label
        Me.docname = New System.Windows.Forms.TextBox
        Me.PickFile = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.BAdd = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.BDel = New System.Windows.Forms.ToolStripButton
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.cheqdate = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.cheqdrwn = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cheqno = New System.Windows.Forms.TextBox
        Me.txtclosbal = New System.Windows.Forms.Label
        Me.closbal = New System.Windows.Forms.TextBox
        Me.h_corrcode = New System.Windows.Forms.Button
        Me.txtcorrcode = New System.Windows.Forms.Label
        Me.corrcode = New System.Windows.Forms.TextBox
        Me.corrdesc = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label23 = New System.Windows.Forms.Label
        Me.cancuser = New System.Windows.Forms.TextBox
        Me.cancdttm = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.updtuser = New System.Windows.Forms.TextBox
        Me.updtdttm = New System.Windows.Forms.TextBox
        Me.entruser = New System.Windows.Forms.TextBox
        Me.entrdttm = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.brancode = New System.Windows.Forms.TextBox
        Me.linkvochno = New System.Windows.Forms.TextBox
        Me.vochtype = New System.Windows.Forms.TextBox
        Me.vochno = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.vochdate = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.islocked = New System.Windows.Forms.Label
        Me.isCancel = New System.Windows.Forms.Label
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ShowRemarks.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.Navy
        Me.lblLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine.Location = New System.Drawing.Point(0, 51)
        Me.lblLine.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(1467, 4)
        Me.lblLine.TabIndex = 1
        Me.lblLine.Text = "Label1"
        '
        'ToolStrip
        '
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSwBranch, Me.ToolStripSeparator7, Me.cmdNew, Me.cmdEdt, Me.ToolStripSeparator1, Me.cmdSav, Me.cmdRev, Me.ToolStripSeparator2, Me.cmdDel, Me.ToolStripSeparator3, Me.cmdCopy, Me.ToolStripSeparator5, Me.cmdFind, Me.ToolStripSeparator8, Me.cmdPrvw, Me.ToolStripSeparator10, Me.cmdPrev, Me.cmdNext, Me.ToolStripSeparator4, Me.cmdExt})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1467, 51)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.TabStop = True
        Me.ToolStrip.Text = "ToolStrip"
        '
        'cmdSwBranch
        '
        Me.cmdSwBranch.Image = CType(resources.GetObject("cmdSwBranch.Image"), System.Drawing.Image)
        Me.cmdSwBranch.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSwBranch.Name = "cmdSwBranch"
        Me.cmdSwBranch.Size = New System.Drawing.Size(105, 48)
        Me.cmdSwBranch.Tag = "F01-03"
        Me.cmdSwBranch.Text = "S&witch Branch"
        Me.cmdSwBranch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 51)
        '
        'cmdNew
        '
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(43, 48)
        Me.cmdNew.Tag = "F01-08"
        Me.cmdNew.Text = "&New"
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdEdt
        '
        Me.cmdEdt.Image = CType(resources.GetObject("cmdEdt.Image"), System.Drawing.Image)
        Me.cmdEdt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEdt.Name = "cmdEdt"
        Me.cmdEdt.Size = New System.Drawing.Size(39, 48)
        Me.cmdEdt.Text = "&Edit"
        Me.cmdEdt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 51)
        '
        'cmdSav
        '
        Me.cmdSav.Image = CType(resources.GetObject("cmdSav.Image"), System.Drawing.Image)
        Me.cmdSav.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdSav.Name = "cmdSav"
        Me.cmdSav.Size = New System.Drawing.Size(44, 48)
        Me.cmdSav.Tag = "F01-04"
        Me.cmdSav.Text = "&Save"
        Me.cmdSav.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdRev
        '
        Me.cmdRev.Image = CType(resources.GetObject("cmdRev.Image"), System.Drawing.Image)
        Me.cmdRev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdRev.Name = "cmdRev"
        Me.cmdRev.Size = New System.Drawing.Size(49, 48)
        Me.cmdRev.Tag = "F01-06"
        Me.cmdRev.Text = "&Undo"
        Me.cmdRev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 51)
        '
        'cmdDel
        '
        Me.cmdDel.Image = CType(resources.GetObject("cmdDel.Image"), System.Drawing.Image)
        Me.cmdDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(57, 48)
        Me.cmdDel.Tag = "E01-02"
        Me.cmdDel.Text = "&Delete"
        Me.cmdDel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 51)
        '
        'cmdCopy
        '
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(47, 48)
        Me.cmdCopy.Tag = "E01-02"
        Me.cmdCopy.Text = "C&opy"
        Me.cmdCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 51)
        '
        'cmdFind
        '
        Me.cmdFind.Image = CType(resources.GetObject("cmdFind.Image"), System.Drawing.Image)
        Me.cmdFind.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(41, 48)
        Me.cmdFind.Tag = "F01-02"
        Me.cmdFind.Text = "&Find"
        Me.cmdFind.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 51)
        '
        'cmdPrvw
        '
        Me.cmdPrvw.Image = CType(resources.GetObject("cmdPrvw.Image"), System.Drawing.Image)
        Me.cmdPrvw.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdPrvw.Name = "cmdPrvw"
        Me.cmdPrvw.Size = New System.Drawing.Size(43, 48)
        Me.cmdPrvw.Tag = "F01-07"
        Me.cmdPrvw.Text = "&Print"
        Me.cmdPrvw.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 51)
        '
        'cmdPrev
        '
        Me.cmdPrev.Image = CType(resources.GetObject("cmdPrev.Image"), System.Drawing.Image)
        Me.cmdPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(68, 48)
        Me.cmdPrev.Text = "P&revious"
        Me.cmdPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdNext
        '
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(44, 48)
        Me.cmdNext.Text = "Nex&t"
        Me.cmdNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 51)
        '
        'cmdExt
        '
        Me.cmdExt.Image = CType(resources.GetObject("cmdExt.Image"), System.Drawing.Image)
        Me.cmdExt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdExt.Name = "cmdExt"
        Me.cmdExt.Size = New System.Drawing.Size(49, 48)
        Me.cmdExt.Tag = "F01-03"
        Me.cmdExt.Text = "&Close"
        Me.cmdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtMessage})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 660)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(2, 0, 19, 0)
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1467, 26)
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 55)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1467, 605)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(1459, 576)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Transaction"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.ShowRemarks)
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 227)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1451, 244)
        Me.Panel1.TabIndex = 170
        '
        'ShowRemarks
        '
        Me.ShowRemarks.Controls.Add(Me.Button1)
        Me.ShowRemarks.Controls.Add(Me.Label4)
        Me.ShowRemarks.Controls.Add(Me.remarks)
        Me.ShowRemarks.Location = New System.Drawing.Point(216, 55)
        Me.ShowRemarks.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ShowRemarks.Name = "ShowRemarks"
        Me.ShowRemarks.Size = New System.Drawing.Size(622, 123)
        Me.ShowRemarks.TabIndex = 314
        Me.ShowRemarks.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DarkGray
        Me.Button1.Location = New System.Drawing.Point(542, 4)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(68, 28)
        Me.Button1.TabIndex = 267
        Me.Button1.TabStop = False
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 10)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 16)
        Me.Label4.TabIndex = 178
        Me.Label4.Text = "Narration"
        '
        'remarks
        '
        Me.remarks.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.remarks.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.remarks.BackColor = System.Drawing.Color.White
        Me.remarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.remarks.Location = New System.Drawing.Point(16, 36)
        Me.remarks.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.remarks.MaxLength = 200
        Me.remarks.Multiline = True
        Me.remarks.Name = "remarks"
        Me.remarks.Size = New System.Drawing.Size(593, 78)
        Me.remarks.TabIndex = 177
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 62
        Me.DataGridView1.Size = New System.Drawing.Size(1451, 244)
        Me.DataGridView1.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Lavender
        Me.Panel4.Controls.Add(Me.TotAmount)
        Me.Panel4.Controls.Add(Me.txttotamount)
        Me.Panel4.Controls.Add(Me.cmdClear)
        Me.Panel4.Controls.Add(Me.cmdView)
        Me.Panel4.Controls.Add(Me.txtdocname)
        Me.Panel4.Controls.Add(Me.docname)
        Me.Panel4.Controls.Add(Me.PickFile)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(4, 471)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1451, 101)
        Me.Panel4.TabIndex = 169
        '
        'TotAmount
        '
        Me.TotAmount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TotAmount.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TotAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotAmount.Location = New System.Drawing.Point(996, 18)
        Me.TotAmount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TotAmount.MaxLength = 0
        Me.TotAmount.Name = "TotAmount"
        Me.TotAmount.ReadOnly = True
        Me.TotAmount.Size = New System.Drawing.Size(146, 23)
        Me.TotAmount.TabIndex = 390
        Me.TotAmount.TabStop = False
        Me.TotAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txttotamount
        '
        Me.txttotamount.AutoSize = True
        Me.txttotamount.BackColor = System.Drawing.Color.Transparent
        Me.txttotamount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttotamount.ForeColor = System.Drawing.Color.Maroon
        Me.txttotamount.Location = New System.Drawing.Point(782, 21)
        Me.txttotamount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.txttotamount.Name = "txttotamount"
        Me.txttotamount.Size = New System.Drawing.Size(151, 17)
        Me.txttotamount.TabIndex = 389
        Me.txttotamount.Text = "Total Amount Paid :"
        '
        'cmdClear
        '
        Me.cmdClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.Location = New System.Drawing.Point(325, 14)
        Me.cmdClear.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(179, 30)
        Me.cmdClear.TabIndex = 388
        Me.cmdClear.Text = "Clear Attachment"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdView
        '
        Me.cmdView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdView.Location = New System.Drawing.Point(147, 14)
        Me.cmdView.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(171, 30)
        Me.cmdView.TabIndex = 387
        Me.cmdView.Text = "&View Document"
        Me.cmdView.UseVisualStyleBackColor = True
        '
        'txtdocname
        '
        Me.txtdocname.AutoSize = True
        Me.txtdocname.Location = New System.Drawing.Point(16, 60)
        Me.txtdocname.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.txtdocname.Name = "txtdocname"
        Me.txtdocname.Size = New System.Drawing.Size(114, 16)
        Me.txtdocname.TabIndex = 386
        Me.txtdocname.Text = "Document Name :"
        Me.txtdocname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'docname
        '
        Me.docname.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.docname.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.docname.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.docname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.docname.Location = New System.Drawing.Point(147, 52)
        Me.docname.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.docname.MaxLength = 200
        Me.docname.Multiline = True
        Me.docname.Name = "docname"
        Me.docname.ReadOnly = True
        Me.docname.Size = New System.Drawing.Size(433, 32)
        Me.docname.TabIndex = 385
        '
        'PickFile
        '
        Me.PickFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PickFile.Image = CType(resources.GetObject("PickFile.Image"), System.Drawing.Image)
        Me.PickFile.Location = New System.Drawing.Point(589, 46)
        Me.PickFile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PickFile.Name = "PickFile"
        Me.PickFile.Size = New System.Drawing.Size(55, 43)
        Me.PickFile.TabIndex = 384
        Me.PickFile.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BAdd, Me.ToolStripSeparator6, Me.BDel})
        Me.ToolStrip1.Location = New System.Drawing.Point(4, 196)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1451, 31)
        Me.ToolStrip1.TabIndex = 168
        Me.ToolStrip1.TabStop = True
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'BAdd
        '
        Me.BAdd.Image = CType(resources.GetObject("BAdd.Image"), System.Drawing.Image)
        Me.BAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BAdd.Name = "BAdd"
        Me.BAdd.Size = New System.Drawing.Size(65, 28)
        Me.BAdd.Tag = "F01-08"
        Me.BAdd.Text = "Add"
        Me.BAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'BDel
        '
        Me.BDel.Image = CType(resources.GetObject("BDel.Image"), System.Drawing.Image)
        Me.BDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BDel.Name = "BDel"
        Me.BDel.Size = New System.Drawing.Size(81, 28)
        Me.BDel.Tag = "E01-02"
        Me.BDel.Text = "Delete"
        Me.BDel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage0)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl2.Location = New System.Drawing.Point(4, 54)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(1451, 142)
        Me.TabControl2.TabIndex = 167
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.Color.Lavender
        Me.TabPage0.Controls.Add(Me.cheqdate)
        Me.TabPage0.Controls.Add(Me.Label15)
        Me.TabPage0.Controls.Add(Me.cheqdrwn)
        Me.TabPage0.Controls.Add(Me.Label13)
        Me.TabPage0.Controls.Add(Me.Label5)
        Me.TabPage0.Controls.Add(Me.cheqno)
        Me.TabPage0.Controls.Add(Me.txtclosbal)
        Me.TabPage0.Controls.Add(Me.closbal)
        Me.TabPage0.Controls.Add(Me.h_corrcode)
        Me.TabPage0.Controls.Add(Me.txtcorrcode)
        Me.TabPage0.Controls.Add(Me.corrcode)
        Me.TabPage0.Controls.Add(Me.corrdesc)
        Me.TabPage0.Location = New System.Drawing.Point(4, 25)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage0.Size = New System.Drawing.Size(1443, 113)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Detail"
        '
        'cheqdate
        '
        Me.cheqdate.CustomFormat = "dd/MMM/yyyy"
        Me.cheqdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cheqdate.Location = New System.Drawing.Point(893, 42)
        Me.cheqdate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cheqdate.Name = "cheqdate"
        Me.cheqdate.Size = New System.Drawing.Size(136, 22)
        Me.cheqdate.TabIndex = 321
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(775, 78)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(99, 16)
        Me.Label15.TabIndex = 320
        Me.Label15.Text = "Bank Drawn On"
        '
        'cheqdrwn
        '
        Me.cheqdrwn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cheqdrwn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cheqdrwn.BackColor = System.Drawing.Color.White
        Me.cheqdrwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cheqdrwn.Location = New System.Drawing.Point(893, 71)
        Me.cheqdrwn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cheqdrwn.MaxLength = 25
        Me.cheqdrwn.Name = "cheqdrwn"
        Me.cheqdrwn.Size = New System.Drawing.Size(244, 26)
        Me.cheqdrwn.TabIndex = 322
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(845, 46)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 16)
        Me.Label13.TabIndex = 319
        Me.Label13.Text = "Date"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(813, 14)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 318
        Me.Label5.Text = "Cheque #"
        '
        'cheqno
        '
        Me.cheqno.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cheqno.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cheqno.BackColor = System.Drawing.Color.White
        Me.cheqno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cheqno.Location = New System.Drawing.Point(893, 7)
        Me.cheqno.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cheqno.MaxLength = 25
        Me.cheqno.Name = "cheqno"
        Me.cheqno.Size = New System.Drawing.Size(244, 26)
        Me.cheqno.TabIndex = 315
        '
        'txtclosbal
        '
        Me.txtclosbal.AutoSize = True
        Me.txtclosbal.Location = New System.Drawing.Point(392, 30)
        Me.txtclosbal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.txtclosbal.Name = "txtclosbal"
        Me.txtclosbal.Size = New System.Drawing.Size(63, 16)
        Me.txtclosbal.TabIndex = 314
        Me.txtclosbal.Text = "Balance :"
        Me.txtclosbal.Visible = False
        '
        'closbal
        '
        Me.closbal.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.closbal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.closbal.BackColor = System.Drawing.SystemColors.Control
        Me.closbal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.closbal.Location = New System.Drawing.Point(468, 23)
        Me.closbal.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.closbal.MaxLength = 25
        Me.closbal.Name = "closbal"
        Me.closbal.ReadOnly = True
        Me.closbal.Size = New System.Drawing.Size(198, 26)
        Me.closbal.TabIndex = 313
        Me.closbal.TabStop = False
        Me.closbal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.closbal.Visible = False
        '
        'h_corrcode
        '
        Me.h_corrcode.BackColor = System.Drawing.Color.DarkGray
        Me.h_corrcode.Location = New System.Drawing.Point(317, 22)
        Me.h_corrcode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.h_corrcode.Name = "h_corrcode"
        Me.h_corrcode.Size = New System.Drawing.Size(28, 28)
        Me.h_corrcode.TabIndex = 304
        Me.h_corrcode.TabStop = False
        Me.h_corrcode.Text = ">"
        Me.h_corrcode.UseVisualStyleBackColor = False
        '
        'txtcorrcode
        '
        Me.txtcorrcode.AutoSize = True
        Me.txtcorrcode.Location = New System.Drawing.Point(8, 28)
        Me.txtcorrcode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.txtcorrcode.Name = "txtcorrcode"
        Me.txtcorrcode.Size = New System.Drawing.Size(119, 16)
        Me.txtcorrcode.TabIndex = 306
        Me.txtcorrcode.Text = "Corresponding A/c"
        Me.txtcorrcode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'corrcode
        '
        Me.corrcode.AcceptsReturn = True
        Me.corrcode.AcceptsTab = True
        Me.corrcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.corrcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.corrcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.corrcode.Location = New System.Drawing.Point(162, 22)
        Me.corrcode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.corrcode.MaxLength = 15
        Me.corrcode.Name = "corrcode"
        Me.corrcode.Size = New System.Drawing.Size(150, 26)
        Me.corrcode.TabIndex = 303
        '
        'corrdesc
        '
        Me.corrdesc.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.corrdesc.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.corrdesc.Enabled = False
        Me.corrdesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.corrdesc.Location = New System.Drawing.Point(162, 57)
        Me.corrdesc.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.corrdesc.MaxLength = 0
        Me.corrdesc.Name = "corrdesc"
        Me.corrdesc.ReadOnly = True
        Me.corrdesc.Size = New System.Drawing.Size(504, 26)
        Me.corrdesc.TabIndex = 305
        Me.corrdesc.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Lavender
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.cancuser)
        Me.TabPage4.Controls.Add(Me.cancdttm)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.updtuser)
        Me.TabPage4.Controls.Add(Me.updtdttm)
        Me.TabPage4.Controls.Add(Me.entruser)
        Me.TabPage4.Controls.Add(Me.entrdttm)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage4.Size = New System.Drawing.Size(1444, 113)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Status"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(24, 71)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(145, 16)
        Me.Label23.TabIndex = 177
        Me.Label23.Text = "Cancelled/Deleted By :"
        '
        'cancuser
        '
        Me.cancuser.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cancuser.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cancuser.BackColor = System.Drawing.Color.White
        Me.cancuser.Enabled = False
        Me.cancuser.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancuser.ForeColor = System.Drawing.Color.Black
        Me.cancuser.Location = New System.Drawing.Point(199, 66)
        Me.cancuser.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cancuser.MaxLength = 20
        Me.cancuser.Name = "cancuser"
        Me.cancuser.ReadOnly = True
        Me.cancuser.Size = New System.Drawing.Size(136, 25)
        Me.cancuser.TabIndex = 176
        '
        'cancdttm
        '
        Me.cancdttm.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cancdttm.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cancdttm.BackColor = System.Drawing.Color.White
        Me.cancdttm.Enabled = False
        Me.cancdttm.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancdttm.ForeColor = System.Drawing.Color.Black
        Me.cancdttm.Location = New System.Drawing.Point(344, 66)
        Me.cancdttm.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cancdttm.MaxLength = 20
        Me.cancdttm.Name = "cancdttm"
        Me.cancdttm.ReadOnly = True
        Me.cancdttm.Size = New System.Drawing.Size(180, 25)
        Me.cancdttm.TabIndex = 175
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(24, 42)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(150, 16)
        Me.Label24.TabIndex = 174
        Me.Label24.Text = "Last Entered/Edited By :"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(101, 12)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(79, 16)
        Me.Label25.TabIndex = 173
        Me.Label25.Text = "Entered By :"
        '
        'updtuser
        '
        Me.updtuser.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.updtuser.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.updtuser.BackColor = System.Drawing.Color.White
        Me.updtuser.Enabled = False
        Me.updtuser.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.updtuser.ForeColor = System.Drawing.Color.Black
        Me.updtuser.Location = New System.Drawing.Point(199, 37)
        Me.updtuser.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.updtuser.MaxLength = 20
        Me.updtuser.Name = "updtuser"
        Me.updtuser.ReadOnly = True
        Me.updtuser.Size = New System.Drawing.Size(136, 25)
        Me.updtuser.TabIndex = 172
        '
        'updtdttm
        '
        Me.updtdttm.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.updtdttm.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.updtdttm.BackColor = System.Drawing.Color.White
        Me.updtdttm.Enabled = False
        Me.updtdttm.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.updtdttm.ForeColor = System.Drawing.Color.Black
        Me.updtdttm.Location = New System.Drawing.Point(344, 37)
        Me.updtdttm.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.updtdttm.MaxLength = 20
        Me.updtdttm.Name = "updtdttm"
        Me.updtdttm.ReadOnly = True
        Me.updtdttm.Size = New System.Drawing.Size(180, 25)
        Me.updtdttm.TabIndex = 171
        '
        'entruser
        '
        Me.entruser.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.entruser.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.entruser.BackColor = System.Drawing.Color.White
        Me.entruser.Enabled = False
        Me.entruser.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.entruser.ForeColor = System.Drawing.Color.Black
        Me.entruser.Location = New System.Drawing.Point(199, 7)
        Me.entruser.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.entruser.MaxLength = 20
        Me.entruser.Name = "entruser"
        Me.entruser.ReadOnly = True
        Me.entruser.Size = New System.Drawing.Size(136, 25)
        Me.entruser.TabIndex = 170
        '
        'entrdttm
        '
        Me.entrdttm.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.entrdttm.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.entrdttm.BackColor = System.Drawing.Color.White
        Me.entrdttm.Enabled = False
        Me.entrdttm.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.entrdttm.ForeColor = System.Drawing.Color.Black
        Me.entrdttm.Location = New System.Drawing.Point(344, 7)
        Me.entrdttm.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.entrdttm.MaxLength = 20
        Me.entrdttm.Name = "entrdttm"
        Me.entrdttm.ReadOnly = True
        Me.entrdttm.Size = New System.Drawing.Size(180, 25)
        Me.entrdttm.TabIndex = 169
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Lavender
        Me.Panel2.Controls.Add(Me.brancode)
        Me.Panel2.Controls.Add(Me.linkvochno)
        Me.Panel2.Controls.Add(Me.vochtype)
        Me.Panel2.Controls.Add(Me.vochno)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.vochdate)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.islocked)
        Me.Panel2.Controls.Add(Me.isCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(4, 4)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1451, 50)
        Me.Panel2.TabIndex = 150
        '
        'brancode
        '
        Me.brancode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.brancode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.brancode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.brancode.Location = New System.Drawing.Point(389, 14)
        Me.brancode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.brancode.MaxLength = 0
        Me.brancode.Name = "brancode"
        Me.brancode.ReadOnly = True
        Me.brancode.Size = New System.Drawing.Size(54, 23)
        Me.brancode.TabIndex = 282
        Me.brancode.TabStop = False
        '
        'linkvochno
        '
        Me.linkvochno.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.linkvochno.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.linkvochno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkvochno.Location = New System.Drawing.Point(685, 14)
        Me.linkvochno.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.linkvochno.MaxLength = 0
        Me.linkvochno.Name = "linkvochno"
        Me.linkvochno.ReadOnly = True
        Me.linkvochno.Size = New System.Drawing.Size(140, 23)
        Me.linkvochno.TabIndex = 266
        Me.linkvochno.TabStop = False
        Me.linkvochno.Visible = False
        '
        'vochtype
        '
        Me.vochtype.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.vochtype.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.vochtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vochtype.Location = New System.Drawing.Point(452, 14)
        Me.vochtype.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.vochtype.MaxLength = 0
        Me.vochtype.Name = "vochtype"
        Me.vochtype.ReadOnly = True
        Me.vochtype.Size = New System.Drawing.Size(75, 23)
        Me.vochtype.TabIndex = 246
        Me.vochtype.TabStop = False
        '
        'vochno
        '
        Me.vochno.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.vochno.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.vochno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vochno.Location = New System.Drawing.Point(536, 14)
        Me.vochno.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.vochno.MaxLength = 0
        Me.vochno.Name = "vochno"
        Me.vochno.ReadOnly = True
        Me.vochno.Size = New System.Drawing.Size(140, 23)
        Me.vochno.TabIndex = 247
        Me.vochno.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(267, 17)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 17)
        Me.Label8.TabIndex = 245
        Me.Label8.Text = "Voucher No. :"
        '
        'vochdate
        '
        Me.vochdate.CustomFormat = "dd/MMM/yyyy"
        Me.vochdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.vochdate.Location = New System.Drawing.Point(121, 14)
        Me.vochdate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.vochdate.Name = "vochdate"
        Me.vochdate.Size = New System.Drawing.Size(136, 22)
        Me.vochdate.TabIndex = 243
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(68, 17)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 17)
        Me.Label12.TabIndex = 244
        Me.Label12.Text = "Date"
        '
        'islocked
        '
        Me.islocked.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.islocked.AutoSize = True
        Me.islocked.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.islocked.ForeColor = System.Drawing.Color.Red
        Me.islocked.Location = New System.Drawing.Point(1186, 14)
        Me.islocked.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.islocked.Name = "islocked"
        Me.islocked.Size = New System.Drawing.Size(92, 17)
        Me.islocked.TabIndex = 242
        Me.islocked.Text = "* LOCKED *"
        Me.islocked.Visible = False
        '
        'isCancel
        '
        Me.isCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.isCancel.AutoSize = True
        Me.isCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isCancel.ForeColor = System.Drawing.Color.Red
        Me.isCancel.Location = New System.Drawing.Point(1292, 14)
        Me.isCancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.isCancel.Name = "isCancel"
        Me.isCancel.Size = New System.Drawing.Size(120, 17)
        Me.isCancel.TabIndex = 241
        Me.isCancel.Text = "* CANCELLED *"
        Me.isCancel.Visible = False
        '
        'GLUpdtRV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1467, 686)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.ToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "GLUpdtRV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ShowRemarks.ResumeLayout(False)
        Me.ShowRemarks.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
