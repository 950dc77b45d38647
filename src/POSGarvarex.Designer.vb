Partial Class POSGarvarex
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(POSGarvarex))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.barang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.satuan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.harga = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.disc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hbeli = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BARA1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAXQ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tetap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hjual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hjuale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.zqty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bara = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HAPUSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnMember = New System.Windows.Forms.Button()
        Me.btnBaru = New System.Windows.Forms.Button()
        Me.btnLogIn = New System.Windows.Forms.Button()
        Me.btnLogOff = New System.Windows.Forms.Button()
        Me.btnKasAwal = New System.Windows.Forms.Button()
        Me.btnRePrint = New System.Windows.Forms.Button()
        Me.btnNotaTunai = New System.Windows.Forms.Button()
        Me.btnBatal = New System.Windows.Forms.Button()
        Me.btnTutupKasir = New System.Windows.Forms.Button()
        Me.btnVoid = New System.Windows.Forms.Button()
        Me.btnKalkulator = New System.Windows.Forms.Button()
        Me.btnDrawer = New System.Windows.Forms.Button()
        Me.btnPromoList = New System.Windows.Forms.Button()
        Me.btnMitra = New System.Windows.Forms.Button()
        Me.btnTarikTunai = New System.Windows.Forms.Button()
        Me.btnTukarPoint = New System.Windows.Forms.Button()
        Me.btnCekHarga = New System.Windows.Forms.Button()
        Me.btnKeluar = New System.Windows.Forms.Button()
        Me.btnPNKaryawan = New System.Windows.Forms.Button()
        Me.btnNkaryawan = New System.Windows.Forms.Button()
        Me.btnBayar = New System.Windows.Forms.Button()
        Me.lblSubTotalTop = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.stripNota = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TutupKasirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KasAwalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PostingNotaKaryawanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotaKaryawanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BayarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BaruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeluarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlterraAddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EjurnalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTotItem = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblNameMember = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSubTotal = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.btnBatalBayar = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtVoucher = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTunai = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtKdebet = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtKkredit = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtKembali = New System.Windows.Forms.TextBox()
        Me.txtNoKartu = New System.Windows.Forms.TextBox()
        Me.txtNamaPemilik = New System.Windows.Forms.TextBox()
        Me.txtApproval = New System.Windows.Forms.TextBox()
        Me.cmbEdc = New System.Windows.Forms.ComboBox()
        Me.lblTanggal = New System.Windows.Forms.Label()
        Me.lblJam = New System.Windows.Forms.Label()
        Me.lblVoucher = New System.Windows.Forms.Label()
        Me.lblNVoucer = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.voidBW = New System.ComponentModel.BackgroundWorker()
        Me.mainTunaiBW = New System.ComponentModel.BackgroundWorker()
        Me.mainKartuBW = New System.ComponentModel.BackgroundWorker()
        Me.postingNotaBW = New System.ComponentModel.BackgroundWorker()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(222, 43)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "P.O.S Garvarex"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.barcode, Me.barang, Me.qty, Me.satuan, Me.harga, Me.disc, Me.total, Me.hbeli, Me.BARA1, Me.MAXQ, Me.tetap, Me.hjual, Me.hjuale, Me.zqty, Me.bara})
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView1.Enabled = False
        Me.DataGridView1.Location = New System.Drawing.Point(21, 111)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(1009, 373)
        Me.DataGridView1.TabIndex = 11
        '
        'barcode
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        Me.barcode.DefaultCellStyle = DataGridViewCellStyle3
        Me.barcode.FillWeight = 35.0!
        Me.barcode.HeaderText = "BARCODE"
        Me.barcode.Name = "barcode"
        Me.barcode.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'barang
        '
        Me.barang.HeaderText = "BARANG"
        Me.barang.Name = "barang"
        Me.barang.ReadOnly = True
        '
        'qty
        '
        Me.qty.FillWeight = 14.90115!
        Me.qty.HeaderText = "QTY"
        Me.qty.Name = "qty"
        '
        'satuan
        '
        Me.satuan.FillWeight = 29.8023!
        Me.satuan.HeaderText = "SATUAN"
        Me.satuan.Name = "satuan"
        Me.satuan.ReadOnly = True
        '
        'harga
        '
        Me.harga.FillWeight = 35.0!
        Me.harga.HeaderText = "HARGA"
        Me.harga.Name = "harga"
        Me.harga.ReadOnly = True
        '
        'disc
        '
        Me.disc.FillWeight = 25.0!
        Me.disc.HeaderText = "DISC"
        Me.disc.Name = "disc"
        '
        'total
        '
        Me.total.FillWeight = 35.0!
        Me.total.HeaderText = "TOTAL"
        Me.total.Name = "total"
        Me.total.ReadOnly = True
        '
        'hbeli
        '
        Me.hbeli.HeaderText = "HrgBeli"
        Me.hbeli.Name = "hbeli"
        Me.hbeli.ReadOnly = True
        Me.hbeli.Visible = False
        '
        'BARA1
        '
        Me.BARA1.HeaderText = "bara1"
        Me.BARA1.Name = "BARA1"
        Me.BARA1.Visible = False
        '
        'MAXQ
        '
        Me.MAXQ.HeaderText = "MAXQ"
        Me.MAXQ.Name = "MAXQ"
        Me.MAXQ.Visible = False
        '
        'tetap
        '
        Me.tetap.HeaderText = "TETAP"
        Me.tetap.Name = "tetap"
        Me.tetap.Visible = False
        '
        'hjual
        '
        Me.hjual.HeaderText = "hjual"
        Me.hjual.Name = "hjual"
        Me.hjual.Visible = False
        '
        'hjuale
        '
        Me.hjuale.HeaderText = "hjuale"
        Me.hjuale.Name = "hjuale"
        Me.hjuale.Visible = False
        '
        'zqty
        '
        Me.zqty.HeaderText = "zqty"
        Me.zqty.Name = "zqty"
        Me.zqty.Visible = False
        '
        'bara
        '
        Me.bara.HeaderText = "bara"
        Me.bara.Name = "bara"
        Me.bara.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HAPUSToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(137, 26)
        '
        'HAPUSToolStripMenuItem
        '
        Me.HAPUSToolStripMenuItem.Name = "HAPUSToolStripMenuItem"
        Me.HAPUSToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.HAPUSToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.HAPUSToolStripMenuItem.Text = "HAPUS"
        '
        'btnMember
        '
        Me.btnMember.BackgroundImage = CType(resources.GetObject("btnMember.BackgroundImage"), System.Drawing.Image)
        Me.btnMember.Enabled = False
        Me.btnMember.FlatAppearance.BorderSize = 0
        Me.btnMember.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMember.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMember.ForeColor = System.Drawing.Color.Black
        Me.btnMember.Image = CType(resources.GetObject("btnMember.Image"), System.Drawing.Image)
        Me.btnMember.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMember.Location = New System.Drawing.Point(431, 14)
        Me.btnMember.Name = "btnMember"
        Me.btnMember.Size = New System.Drawing.Size(85, 70)
        Me.btnMember.TabIndex = 42
        Me.btnMember.Text = "(F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Member"
        Me.btnMember.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnMember.UseVisualStyleBackColor = True
        '
        'btnBaru
        '
        Me.btnBaru.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnBaru.BackgroundImage = CType(resources.GetObject("btnBaru.BackgroundImage"), System.Drawing.Image)
        Me.btnBaru.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBaru.FlatAppearance.BorderSize = 0
        Me.btnBaru.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBaru.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBaru.ForeColor = System.Drawing.Color.Black
        Me.btnBaru.Image = CType(resources.GetObject("btnBaru.Image"), System.Drawing.Image)
        Me.btnBaru.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBaru.Location = New System.Drawing.Point(6, 13)
        Me.btnBaru.Name = "btnBaru"
        Me.btnBaru.Size = New System.Drawing.Size(85, 70)
        Me.btnBaru.TabIndex = 41
        Me.btnBaru.Text = "(F2)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Baru"
        Me.btnBaru.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBaru.UseVisualStyleBackColor = False
        '
        'btnLogIn
        '
        Me.btnLogIn.BackgroundImage = CType(resources.GetObject("btnLogIn.BackgroundImage"), System.Drawing.Image)
        Me.btnLogIn.FlatAppearance.BorderSize = 0
        Me.btnLogIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogIn.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogIn.ForeColor = System.Drawing.Color.Black
        Me.btnLogIn.Image = CType(resources.GetObject("btnLogIn.Image"), System.Drawing.Image)
        Me.btnLogIn.Location = New System.Drawing.Point(783, 89)
        Me.btnLogIn.Name = "btnLogIn"
        Me.btnLogIn.Size = New System.Drawing.Size(85, 70)
        Me.btnLogIn.TabIndex = 39
        Me.btnLogIn.Text = "Log-In"
        Me.btnLogIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLogIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLogIn.UseVisualStyleBackColor = True
        '
        'btnLogOff
        '
        Me.btnLogOff.BackgroundImage = CType(resources.GetObject("btnLogOff.BackgroundImage"), System.Drawing.Image)
        Me.btnLogOff.Enabled = False
        Me.btnLogOff.FlatAppearance.BorderSize = 0
        Me.btnLogOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogOff.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogOff.ForeColor = System.Drawing.Color.Black
        Me.btnLogOff.Image = CType(resources.GetObject("btnLogOff.Image"), System.Drawing.Image)
        Me.btnLogOff.Location = New System.Drawing.Point(871, 14)
        Me.btnLogOff.Name = "btnLogOff"
        Me.btnLogOff.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnLogOff.Size = New System.Drawing.Size(85, 70)
        Me.btnLogOff.TabIndex = 40
        Me.btnLogOff.Text = "Log-Off"
        Me.btnLogOff.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnLogOff.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnLogOff.UseVisualStyleBackColor = True
        '
        'btnKasAwal
        '
        Me.btnKasAwal.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnKasAwal.BackgroundImage = CType(resources.GetObject("btnKasAwal.BackgroundImage"), System.Drawing.Image)
        Me.btnKasAwal.FlatAppearance.BorderSize = 0
        Me.btnKasAwal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKasAwal.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKasAwal.ForeColor = System.Drawing.Color.Black
        Me.btnKasAwal.Image = CType(resources.GetObject("btnKasAwal.Image"), System.Drawing.Image)
        Me.btnKasAwal.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnKasAwal.Location = New System.Drawing.Point(182, 89)
        Me.btnKasAwal.Name = "btnKasAwal"
        Me.btnKasAwal.Size = New System.Drawing.Size(85, 70)
        Me.btnKasAwal.TabIndex = 17
        Me.btnKasAwal.Text = "(F8) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Kas Awal"
        Me.btnKasAwal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnKasAwal.UseVisualStyleBackColor = False
        '
        'btnRePrint
        '
        Me.btnRePrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnRePrint.BackgroundImage = CType(resources.GetObject("btnRePrint.BackgroundImage"), System.Drawing.Image)
        Me.btnRePrint.Enabled = False
        Me.btnRePrint.FlatAppearance.BorderSize = 0
        Me.btnRePrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRePrint.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRePrint.ForeColor = System.Drawing.Color.Black
        Me.btnRePrint.Image = CType(resources.GetObject("btnRePrint.Image"), System.Drawing.Image)
        Me.btnRePrint.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnRePrint.Location = New System.Drawing.Point(94, 89)
        Me.btnRePrint.Name = "btnRePrint"
        Me.btnRePrint.Size = New System.Drawing.Size(85, 70)
        Me.btnRePrint.TabIndex = 16
        Me.btnRePrint.Text = "(F7) Re Print"
        Me.btnRePrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRePrint.UseVisualStyleBackColor = False
        '
        'btnNotaTunai
        '
        Me.btnNotaTunai.BackgroundImage = CType(resources.GetObject("btnNotaTunai.BackgroundImage"), System.Drawing.Image)
        Me.btnNotaTunai.Enabled = False
        Me.btnNotaTunai.FlatAppearance.BorderSize = 0
        Me.btnNotaTunai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNotaTunai.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotaTunai.ForeColor = System.Drawing.Color.Black
        Me.btnNotaTunai.Image = CType(resources.GetObject("btnNotaTunai.Image"), System.Drawing.Image)
        Me.btnNotaTunai.Location = New System.Drawing.Point(607, 14)
        Me.btnNotaTunai.Name = "btnNotaTunai"
        Me.btnNotaTunai.Size = New System.Drawing.Size(85, 70)
        Me.btnNotaTunai.TabIndex = 18
        Me.btnNotaTunai.Text = "Nota Tunai"
        Me.btnNotaTunai.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNotaTunai.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnNotaTunai.UseVisualStyleBackColor = True
        '
        'btnBatal
        '
        Me.btnBatal.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnBatal.BackgroundImage = CType(resources.GetObject("btnBatal.BackgroundImage"), System.Drawing.Image)
        Me.btnBatal.Enabled = False
        Me.btnBatal.FlatAppearance.BorderSize = 0
        Me.btnBatal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBatal.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatal.ForeColor = System.Drawing.Color.Black
        Me.btnBatal.Image = CType(resources.GetObject("btnBatal.Image"), System.Drawing.Image)
        Me.btnBatal.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBatal.Location = New System.Drawing.Point(6, 89)
        Me.btnBatal.Name = "btnBatal"
        Me.btnBatal.Size = New System.Drawing.Size(85, 70)
        Me.btnBatal.TabIndex = 15
        Me.btnBatal.Text = "(F6) Batal"
        Me.btnBatal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBatal.UseVisualStyleBackColor = False
        '
        'btnTutupKasir
        '
        Me.btnTutupKasir.AutoSize = True
        Me.btnTutupKasir.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnTutupKasir.BackgroundImage = CType(resources.GetObject("btnTutupKasir.BackgroundImage"), System.Drawing.Image)
        Me.btnTutupKasir.Enabled = False
        Me.btnTutupKasir.FlatAppearance.BorderSize = 0
        Me.btnTutupKasir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTutupKasir.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTutupKasir.ForeColor = System.Drawing.Color.Black
        Me.btnTutupKasir.Image = CType(resources.GetObject("btnTutupKasir.Image"), System.Drawing.Image)
        Me.btnTutupKasir.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTutupKasir.Location = New System.Drawing.Point(269, 89)
        Me.btnTutupKasir.Name = "btnTutupKasir"
        Me.btnTutupKasir.Size = New System.Drawing.Size(85, 70)
        Me.btnTutupKasir.TabIndex = 14
        Me.btnTutupKasir.Text = "(F9) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tutup Kasir"
        Me.btnTutupKasir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTutupKasir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTutupKasir.UseVisualStyleBackColor = False
        '
        'btnVoid
        '
        Me.btnVoid.BackgroundImage = CType(resources.GetObject("btnVoid.BackgroundImage"), System.Drawing.Image)
        Me.btnVoid.Enabled = False
        Me.btnVoid.FlatAppearance.BorderSize = 0
        Me.btnVoid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVoid.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVoid.ForeColor = System.Drawing.Color.Black
        Me.btnVoid.Image = CType(resources.GetObject("btnVoid.Image"), System.Drawing.Image)
        Me.btnVoid.Location = New System.Drawing.Point(519, 14)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(85, 70)
        Me.btnVoid.TabIndex = 13
        Me.btnVoid.Text = "Void"
        Me.btnVoid.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnVoid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnVoid.UseVisualStyleBackColor = True
        '
        'btnKalkulator
        '
        Me.btnKalkulator.BackgroundImage = CType(resources.GetObject("btnKalkulator.BackgroundImage"), System.Drawing.Image)
        Me.btnKalkulator.Enabled = False
        Me.btnKalkulator.FlatAppearance.BorderSize = 0
        Me.btnKalkulator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKalkulator.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKalkulator.ForeColor = System.Drawing.Color.Black
        Me.btnKalkulator.Image = CType(resources.GetObject("btnKalkulator.Image"), System.Drawing.Image)
        Me.btnKalkulator.Location = New System.Drawing.Point(695, 89)
        Me.btnKalkulator.Name = "btnKalkulator"
        Me.btnKalkulator.Size = New System.Drawing.Size(85, 70)
        Me.btnKalkulator.TabIndex = 12
        Me.btnKalkulator.Text = "Kalkulator"
        Me.btnKalkulator.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnKalkulator.UseVisualStyleBackColor = True
        '
        'btnDrawer
        '
        Me.btnDrawer.BackgroundImage = CType(resources.GetObject("btnDrawer.BackgroundImage"), System.Drawing.Image)
        Me.btnDrawer.Enabled = False
        Me.btnDrawer.FlatAppearance.BorderSize = 0
        Me.btnDrawer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDrawer.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrawer.ForeColor = System.Drawing.Color.Black
        Me.btnDrawer.Image = CType(resources.GetObject("btnDrawer.Image"), System.Drawing.Image)
        Me.btnDrawer.Location = New System.Drawing.Point(607, 89)
        Me.btnDrawer.Name = "btnDrawer"
        Me.btnDrawer.Size = New System.Drawing.Size(85, 70)
        Me.btnDrawer.TabIndex = 11
        Me.btnDrawer.Text = "Drawer"
        Me.btnDrawer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDrawer.UseVisualStyleBackColor = True
        '
        'btnPromoList
        '
        Me.btnPromoList.BackgroundImage = CType(resources.GetObject("btnPromoList.BackgroundImage"), System.Drawing.Image)
        Me.btnPromoList.FlatAppearance.BorderSize = 0
        Me.btnPromoList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPromoList.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPromoList.ForeColor = System.Drawing.Color.Black
        Me.btnPromoList.Image = CType(resources.GetObject("btnPromoList.Image"), System.Drawing.Image)
        Me.btnPromoList.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPromoList.Location = New System.Drawing.Point(783, 14)
        Me.btnPromoList.Name = "btnPromoList"
        Me.btnPromoList.Size = New System.Drawing.Size(85, 70)
        Me.btnPromoList.TabIndex = 10
        Me.btnPromoList.Text = "Promo List"
        Me.btnPromoList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnPromoList.UseVisualStyleBackColor = True
        '
        'btnMitra
        '
        Me.btnMitra.BackgroundImage = CType(resources.GetObject("btnMitra.BackgroundImage"), System.Drawing.Image)
        Me.btnMitra.Enabled = False
        Me.btnMitra.FlatAppearance.BorderSize = 0
        Me.btnMitra.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMitra.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMitra.ForeColor = System.Drawing.Color.Black
        Me.btnMitra.Image = CType(resources.GetObject("btnMitra.Image"), System.Drawing.Image)
        Me.btnMitra.Location = New System.Drawing.Point(431, 89)
        Me.btnMitra.Name = "btnMitra"
        Me.btnMitra.Size = New System.Drawing.Size(85, 70)
        Me.btnMitra.TabIndex = 9
        Me.btnMitra.Text = "Mitra"
        Me.btnMitra.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMitra.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnMitra.UseVisualStyleBackColor = True
        '
        'btnTarikTunai
        '
        Me.btnTarikTunai.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnTarikTunai.BackgroundImage = CType(resources.GetObject("btnTarikTunai.BackgroundImage"), System.Drawing.Image)
        Me.btnTarikTunai.FlatAppearance.BorderSize = 0
        Me.btnTarikTunai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTarikTunai.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTarikTunai.ForeColor = System.Drawing.Color.Black
        Me.btnTarikTunai.Image = CType(resources.GetObject("btnTarikTunai.Image"), System.Drawing.Image)
        Me.btnTarikTunai.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTarikTunai.Location = New System.Drawing.Point(358, 14)
        Me.btnTarikTunai.Name = "btnTarikTunai"
        Me.btnTarikTunai.Size = New System.Drawing.Size(70, 145)
        Me.btnTarikTunai.TabIndex = 8
        Me.btnTarikTunai.Text = "Penarikan Tunai"
        Me.btnTarikTunai.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTarikTunai.UseVisualStyleBackColor = False
        '
        'btnTukarPoint
        '
        Me.btnTukarPoint.BackgroundImage = CType(resources.GetObject("btnTukarPoint.BackgroundImage"), System.Drawing.Image)
        Me.btnTukarPoint.Enabled = False
        Me.btnTukarPoint.FlatAppearance.BorderSize = 0
        Me.btnTukarPoint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTukarPoint.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTukarPoint.ForeColor = System.Drawing.Color.Black
        Me.btnTukarPoint.Image = CType(resources.GetObject("btnTukarPoint.Image"), System.Drawing.Image)
        Me.btnTukarPoint.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTukarPoint.Location = New System.Drawing.Point(695, 14)
        Me.btnTukarPoint.Name = "btnTukarPoint"
        Me.btnTukarPoint.Size = New System.Drawing.Size(85, 70)
        Me.btnTukarPoint.TabIndex = 7
        Me.btnTukarPoint.Text = "Tukar Point"
        Me.btnTukarPoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTukarPoint.UseVisualStyleBackColor = True
        '
        'btnCekHarga
        '
        Me.btnCekHarga.BackgroundImage = CType(resources.GetObject("btnCekHarga.BackgroundImage"), System.Drawing.Image)
        Me.btnCekHarga.Enabled = False
        Me.btnCekHarga.FlatAppearance.BorderSize = 0
        Me.btnCekHarga.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCekHarga.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCekHarga.ForeColor = System.Drawing.Color.Black
        Me.btnCekHarga.Image = CType(resources.GetObject("btnCekHarga.Image"), System.Drawing.Image)
        Me.btnCekHarga.Location = New System.Drawing.Point(519, 89)
        Me.btnCekHarga.Name = "btnCekHarga"
        Me.btnCekHarga.Size = New System.Drawing.Size(85, 70)
        Me.btnCekHarga.TabIndex = 6
        Me.btnCekHarga.Text = "Cek Harga"
        Me.btnCekHarga.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCekHarga.UseVisualStyleBackColor = True
        '
        'btnKeluar
        '
        Me.btnKeluar.BackgroundImage = CType(resources.GetObject("btnKeluar.BackgroundImage"), System.Drawing.Image)
        Me.btnKeluar.FlatAppearance.BorderSize = 0
        Me.btnKeluar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKeluar.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKeluar.ForeColor = System.Drawing.Color.Black
        Me.btnKeluar.Image = CType(resources.GetObject("btnKeluar.Image"), System.Drawing.Image)
        Me.btnKeluar.Location = New System.Drawing.Point(871, 89)
        Me.btnKeluar.Name = "btnKeluar"
        Me.btnKeluar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnKeluar.Size = New System.Drawing.Size(85, 70)
        Me.btnKeluar.TabIndex = 4
        Me.btnKeluar.Text = "Keluar"
        Me.btnKeluar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnKeluar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnKeluar.UseVisualStyleBackColor = True
        '
        'btnPNKaryawan
        '
        Me.btnPNKaryawan.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnPNKaryawan.BackgroundImage = CType(resources.GetObject("btnPNKaryawan.BackgroundImage"), System.Drawing.Image)
        Me.btnPNKaryawan.Enabled = False
        Me.btnPNKaryawan.FlatAppearance.BorderSize = 0
        Me.btnPNKaryawan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPNKaryawan.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPNKaryawan.ForeColor = System.Drawing.Color.Black
        Me.btnPNKaryawan.Image = CType(resources.GetObject("btnPNKaryawan.Image"), System.Drawing.Image)
        Me.btnPNKaryawan.Location = New System.Drawing.Point(270, 14)
        Me.btnPNKaryawan.Name = "btnPNKaryawan"
        Me.btnPNKaryawan.Size = New System.Drawing.Size(85, 70)
        Me.btnPNKaryawan.TabIndex = 3
        Me.btnPNKaryawan.Text = "(F5)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Posting Nota Karyawan"
        Me.btnPNKaryawan.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPNKaryawan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnPNKaryawan.UseVisualStyleBackColor = False
        '
        'btnNkaryawan
        '
        Me.btnNkaryawan.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnNkaryawan.BackgroundImage = CType(resources.GetObject("btnNkaryawan.BackgroundImage"), System.Drawing.Image)
        Me.btnNkaryawan.Enabled = False
        Me.btnNkaryawan.FlatAppearance.BorderSize = 0
        Me.btnNkaryawan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNkaryawan.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNkaryawan.ForeColor = System.Drawing.Color.Black
        Me.btnNkaryawan.Image = CType(resources.GetObject("btnNkaryawan.Image"), System.Drawing.Image)
        Me.btnNkaryawan.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNkaryawan.Location = New System.Drawing.Point(182, 13)
        Me.btnNkaryawan.Name = "btnNkaryawan"
        Me.btnNkaryawan.Size = New System.Drawing.Size(85, 70)
        Me.btnNkaryawan.TabIndex = 2
        Me.btnNkaryawan.Text = "(F4)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nota Karyawan"
        Me.btnNkaryawan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnNkaryawan.UseVisualStyleBackColor = False
        '
        'btnBayar
        '
        Me.btnBayar.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnBayar.BackgroundImage = CType(resources.GetObject("btnBayar.BackgroundImage"), System.Drawing.Image)
        Me.btnBayar.Enabled = False
        Me.btnBayar.FlatAppearance.BorderSize = 0
        Me.btnBayar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBayar.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBayar.ForeColor = System.Drawing.Color.Black
        Me.btnBayar.Image = CType(resources.GetObject("btnBayar.Image"), System.Drawing.Image)
        Me.btnBayar.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnBayar.Location = New System.Drawing.Point(94, 13)
        Me.btnBayar.Name = "btnBayar"
        Me.btnBayar.Size = New System.Drawing.Size(85, 70)
        Me.btnBayar.TabIndex = 1
        Me.btnBayar.Text = "(F3)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bayar"
        Me.btnBayar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBayar.UseVisualStyleBackColor = False
        '
        'lblSubTotalTop
        '
        Me.lblSubTotalTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotalTop.AutoSize = True
        Me.lblSubTotalTop.BackColor = System.Drawing.Color.Transparent
        Me.lblSubTotalTop.Font = New System.Drawing.Font("Arial Black", 35.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTotalTop.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblSubTotalTop.Location = New System.Drawing.Point(897, 41)
        Me.lblSubTotalTop.Name = "lblSubTotalTop"
        Me.lblSubTotalTop.Size = New System.Drawing.Size(159, 67)
        Me.lblSubTotalTop.TabIndex = 38
        Me.lblSubTotalTop.Text = "Rp. 0"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripLabel2, Me.ToolStripLabel3, Me.stripNota, Me.ToolStripLabel5, Me.ToolStripLabel6, Me.ToolStripLabel7, Me.ToolStripDropDownButton1, Me.ToolStripProgressBar1, Me.ToolStripLabel4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 700)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1335, 25)
        Me.ToolStrip1.TabIndex = 40
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(38, 22)
        Me.ToolStripLabel1.Text = "KASIR"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(12, 22)
        Me.ToolStripLabel2.Text = "-"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(37, 22)
        Me.ToolStripLabel3.Text = "NOTA"
        '
        'stripNota
        '
        Me.stripNota.ForeColor = System.Drawing.Color.White
        Me.stripNota.Name = "stripNota"
        Me.stripNota.Size = New System.Drawing.Size(12, 22)
        Me.stripNota.Text = "-"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel5.Text = "STATUS"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(12, 22)
        Me.ToolStripLabel6.Text = "-"
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel7.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(76, 22)
        Me.ToolStripLabel7.Text = "10, JUNI 2021"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TutupKasirToolStripMenuItem, Me.KasAwalToolStripMenuItem, Me.RePrintToolStripMenuItem, Me.BatalToolStripMenuItem, Me.PostingNotaKaryawanToolStripMenuItem, Me.NotaKaryawanToolStripMenuItem, Me.BayarToolStripMenuItem, Me.BaruToolStripMenuItem, Me.MemberToolStripMenuItem, Me.KeluarToolStripMenuItem, Me.AlterraAddToolStripMenuItem, Me.EjurnalToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Visible = False
        '
        'TutupKasirToolStripMenuItem
        '
        Me.TutupKasirToolStripMenuItem.Name = "TutupKasirToolStripMenuItem"
        Me.TutupKasirToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.TutupKasirToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.TutupKasirToolStripMenuItem.Text = "Tutup Kasir"
        '
        'KasAwalToolStripMenuItem
        '
        Me.KasAwalToolStripMenuItem.Name = "KasAwalToolStripMenuItem"
        Me.KasAwalToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.KasAwalToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.KasAwalToolStripMenuItem.Text = "Kas Awal"
        '
        'RePrintToolStripMenuItem
        '
        Me.RePrintToolStripMenuItem.Name = "RePrintToolStripMenuItem"
        Me.RePrintToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.RePrintToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.RePrintToolStripMenuItem.Text = "Re Print"
        '
        'BatalToolStripMenuItem
        '
        Me.BatalToolStripMenuItem.Name = "BatalToolStripMenuItem"
        Me.BatalToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.BatalToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.BatalToolStripMenuItem.Text = "Batal"
        '
        'PostingNotaKaryawanToolStripMenuItem
        '
        Me.PostingNotaKaryawanToolStripMenuItem.Name = "PostingNotaKaryawanToolStripMenuItem"
        Me.PostingNotaKaryawanToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.PostingNotaKaryawanToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.PostingNotaKaryawanToolStripMenuItem.Text = "Posting Nota Karyawan"
        '
        'NotaKaryawanToolStripMenuItem
        '
        Me.NotaKaryawanToolStripMenuItem.Name = "NotaKaryawanToolStripMenuItem"
        Me.NotaKaryawanToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.NotaKaryawanToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.NotaKaryawanToolStripMenuItem.Text = "Nota Karyawan"
        '
        'BayarToolStripMenuItem
        '
        Me.BayarToolStripMenuItem.Name = "BayarToolStripMenuItem"
        Me.BayarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.BayarToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.BayarToolStripMenuItem.Text = "Bayar"
        '
        'BaruToolStripMenuItem
        '
        Me.BaruToolStripMenuItem.Name = "BaruToolStripMenuItem"
        Me.BaruToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.BaruToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.BaruToolStripMenuItem.Text = "Baru"
        '
        'MemberToolStripMenuItem
        '
        Me.MemberToolStripMenuItem.Name = "MemberToolStripMenuItem"
        Me.MemberToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.MemberToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.MemberToolStripMenuItem.Text = "Member"
        '
        'KeluarToolStripMenuItem
        '
        Me.KeluarToolStripMenuItem.Name = "KeluarToolStripMenuItem"
        Me.KeluarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.KeluarToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.KeluarToolStripMenuItem.Text = "Keluar"
        '
        'AlterraAddToolStripMenuItem
        '
        Me.AlterraAddToolStripMenuItem.Name = "AlterraAddToolStripMenuItem"
        Me.AlterraAddToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.AlterraAddToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.AlterraAddToolStripMenuItem.Text = "Alterra Add"
        '
        'EjurnalToolStripMenuItem
        '
        Me.EjurnalToolStripMenuItem.Name = "EjurnalToolStripMenuItem"
        Me.EjurnalToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.EjurnalToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.EjurnalToolStripMenuItem.Text = "Ejurnal"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.Margin = New System.Windows.Forms.Padding(5)
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(200, 15)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(63, 22)
        Me.ToolStripLabel4.Text = "F1- Ejurnal"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(18, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Total Item: "
        '
        'lblTotItem
        '
        Me.lblTotItem.AutoSize = True
        Me.lblTotItem.BackColor = System.Drawing.Color.Transparent
        Me.lblTotItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotItem.ForeColor = System.Drawing.Color.Black
        Me.lblTotItem.Location = New System.Drawing.Point(100, 79)
        Me.lblTotItem.Name = "lblTotItem"
        Me.lblTotItem.Size = New System.Drawing.Size(0, 16)
        Me.lblTotItem.TabIndex = 42
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblNameMember)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.Color.White
        Me.Panel1.Location = New System.Drawing.Point(730, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(329, 38)
        Me.Panel1.TabIndex = 43
        '
        'lblNameMember
        '
        Me.lblNameMember.AutoSize = True
        Me.lblNameMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameMember.Location = New System.Drawing.Point(3, 7)
        Me.lblNameMember.Name = "lblNameMember"
        Me.lblNameMember.Size = New System.Drawing.Size(17, 24)
        Me.lblNameMember.TabIndex = 0
        Me.lblNameMember.Text = "-"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(11, 303)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 15)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "No. Kartu"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(10, 335)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(78, 15)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "Mesin EDC"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(10, 283)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(133, 15)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Kartu Debet / Kredit"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(11, 366)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(83, 13)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "Nama Pemilik"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(10, 255)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 15)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Kembali"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(11, 396)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 15)
        Me.Label23.TabIndex = 25
        Me.Label23.Text = "Approval"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(9, 217)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 27)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "Nominal Kartu Kredit"
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Enabled = False
        Me.txtSubTotal.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubTotal.Location = New System.Drawing.Point(103, 11)
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.Size = New System.Drawing.Size(176, 30)
        Me.txtSubTotal.TabIndex = 26
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(9, 185)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(85, 28)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Nominal Kartu Debet"
        '
        'txtDiscount
        '
        Me.txtDiscount.Enabled = False
        Me.txtDiscount.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscount.Location = New System.Drawing.Point(103, 43)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(176, 30)
        Me.txtDiscount.TabIndex = 27
        '
        'btnBatalBayar
        '
        Me.btnBatalBayar.BackColor = System.Drawing.Color.Gray
        Me.btnBatalBayar.BackgroundImage = CType(resources.GetObject("btnBatalBayar.BackgroundImage"), System.Drawing.Image)
        Me.btnBatalBayar.Enabled = False
        Me.btnBatalBayar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatalBayar.ForeColor = System.Drawing.Color.Black
        Me.btnBatalBayar.Location = New System.Drawing.Point(14, 424)
        Me.btnBatalBayar.Name = "btnBatalBayar"
        Me.btnBatalBayar.Size = New System.Drawing.Size(265, 40)
        Me.btnBatalBayar.TabIndex = 5
        Me.btnBatalBayar.Text = "Batal Pembayaran"
        Me.btnBatalBayar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBatalBayar.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(7, 160)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 15)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Tunai"
        '
        'txtVoucher
        '
        Me.txtVoucher.Enabled = False
        Me.txtVoucher.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoucher.Location = New System.Drawing.Point(103, 77)
        Me.txtVoucher.Name = "txtVoucher"
        Me.txtVoucher.Size = New System.Drawing.Size(176, 26)
        Me.txtVoucher.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(5, 137)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 15)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Pembayaran"
        '
        'txtTotal
        '
        Me.txtTotal.Enabled = False
        Me.txtTotal.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(103, 107)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(176, 30)
        Me.txtTotal.TabIndex = 29
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(11, 111)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 15)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Total"
        '
        'txtTunai
        '
        Me.txtTunai.Enabled = False
        Me.txtTunai.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTunai.Location = New System.Drawing.Point(103, 153)
        Me.txtTunai.Name = "txtTunai"
        Me.txtTunai.Size = New System.Drawing.Size(176, 30)
        Me.txtTunai.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(9, 85)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 15)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Voucher"
        '
        'txtKdebet
        '
        Me.txtKdebet.Enabled = False
        Me.txtKdebet.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKdebet.Location = New System.Drawing.Point(103, 185)
        Me.txtKdebet.Name = "txtKdebet"
        Me.txtKdebet.Size = New System.Drawing.Size(176, 30)
        Me.txtKdebet.TabIndex = 31
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(9, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 15)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Discount"
        '
        'txtKkredit
        '
        Me.txtKkredit.Enabled = False
        Me.txtKkredit.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKkredit.Location = New System.Drawing.Point(103, 217)
        Me.txtKkredit.Name = "txtKkredit"
        Me.txtKkredit.Size = New System.Drawing.Size(176, 30)
        Me.txtKkredit.TabIndex = 32
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(10, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 15)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Sub Total"
        '
        'txtKembali
        '
        Me.txtKembali.Enabled = False
        Me.txtKembali.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKembali.Location = New System.Drawing.Point(103, 249)
        Me.txtKembali.Name = "txtKembali"
        Me.txtKembali.Size = New System.Drawing.Size(176, 30)
        Me.txtKembali.TabIndex = 33
        '
        'txtNoKartu
        '
        Me.txtNoKartu.Enabled = False
        Me.txtNoKartu.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoKartu.Location = New System.Drawing.Point(103, 301)
        Me.txtNoKartu.Name = "txtNoKartu"
        Me.txtNoKartu.Size = New System.Drawing.Size(176, 26)
        Me.txtNoKartu.TabIndex = 34
        '
        'txtNamaPemilik
        '
        Me.txtNamaPemilik.Enabled = False
        Me.txtNamaPemilik.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNamaPemilik.Location = New System.Drawing.Point(103, 362)
        Me.txtNamaPemilik.Name = "txtNamaPemilik"
        Me.txtNamaPemilik.Size = New System.Drawing.Size(176, 30)
        Me.txtNamaPemilik.TabIndex = 36
        '
        'txtApproval
        '
        Me.txtApproval.Enabled = False
        Me.txtApproval.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApproval.Location = New System.Drawing.Point(103, 393)
        Me.txtApproval.Name = "txtApproval"
        Me.txtApproval.Size = New System.Drawing.Size(176, 30)
        Me.txtApproval.TabIndex = 37
        '
        'cmbEdc
        '
        Me.cmbEdc.Enabled = False
        Me.cmbEdc.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEdc.FormattingEnabled = True
        Me.cmbEdc.Location = New System.Drawing.Point(103, 329)
        Me.cmbEdc.Name = "cmbEdc"
        Me.cmbEdc.Size = New System.Drawing.Size(176, 31)
        Me.cmbEdc.TabIndex = 38
        '
        'lblTanggal
        '
        Me.lblTanggal.AutoSize = True
        Me.lblTanggal.BackColor = System.Drawing.Color.Transparent
        Me.lblTanggal.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTanggal.ForeColor = System.Drawing.Color.Black
        Me.lblTanggal.Location = New System.Drawing.Point(44, 466)
        Me.lblTanggal.Name = "lblTanggal"
        Me.lblTanggal.Size = New System.Drawing.Size(161, 44)
        Me.lblTanggal.TabIndex = 39
        Me.lblTanggal.Text = "Tanggal"
        '
        'lblJam
        '
        Me.lblJam.AutoSize = True
        Me.lblJam.BackColor = System.Drawing.Color.Transparent
        Me.lblJam.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJam.ForeColor = System.Drawing.Color.Black
        Me.lblJam.Location = New System.Drawing.Point(66, 511)
        Me.lblJam.Name = "lblJam"
        Me.lblJam.Size = New System.Drawing.Size(95, 44)
        Me.lblJam.TabIndex = 40
        Me.lblJam.Text = "Jam"
        '
        'lblVoucher
        '
        Me.lblVoucher.AutoSize = True
        Me.lblVoucher.BackColor = System.Drawing.Color.DarkRed
        Me.lblVoucher.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoucher.ForeColor = System.Drawing.Color.White
        Me.lblVoucher.Location = New System.Drawing.Point(1077, 9)
        Me.lblVoucher.Name = "lblVoucher"
        Me.lblVoucher.Size = New System.Drawing.Size(102, 24)
        Me.lblVoucher.TabIndex = 1
        Me.lblVoucher.Text = "Voucher: "
        '
        'lblNVoucer
        '
        Me.lblNVoucer.AutoSize = True
        Me.lblNVoucer.BackColor = System.Drawing.Color.DarkRed
        Me.lblNVoucer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNVoucer.ForeColor = System.Drawing.Color.White
        Me.lblNVoucer.Location = New System.Drawing.Point(1171, 9)
        Me.lblNVoucer.Name = "lblNVoucer"
        Me.lblNVoucer.Size = New System.Drawing.Size(21, 24)
        Me.lblNVoucer.TabIndex = 44
        Me.lblNVoucer.Text = "0"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.lblJam)
        Me.Panel2.Controls.Add(Me.txtSubTotal)
        Me.Panel2.Controls.Add(Me.lblTanggal)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.cmbEdc)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.txtApproval)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.txtNamaPemilik)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.txtNoKartu)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.txtKembali)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.txtKkredit)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.txtDiscount)
        Me.Panel2.Controls.Add(Me.txtKdebet)
        Me.Panel2.Controls.Add(Me.btnBatalBayar)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.txtTunai)
        Me.Panel2.Controls.Add(Me.txtVoucher)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.txtTotal)
        Me.Panel2.Location = New System.Drawing.Point(1036, 111)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(287, 555)
        Me.Panel2.TabIndex = 45
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnMember)
        Me.Panel3.Controls.Add(Me.btnBaru)
        Me.Panel3.Controls.Add(Me.btnBayar)
        Me.Panel3.Controls.Add(Me.btnLogIn)
        Me.Panel3.Controls.Add(Me.btnNkaryawan)
        Me.Panel3.Controls.Add(Me.btnLogOff)
        Me.Panel3.Controls.Add(Me.btnPNKaryawan)
        Me.Panel3.Controls.Add(Me.btnKasAwal)
        Me.Panel3.Controls.Add(Me.btnKeluar)
        Me.Panel3.Controls.Add(Me.btnRePrint)
        Me.Panel3.Controls.Add(Me.btnCekHarga)
        Me.Panel3.Controls.Add(Me.btnNotaTunai)
        Me.Panel3.Controls.Add(Me.btnTukarPoint)
        Me.Panel3.Controls.Add(Me.btnBatal)
        Me.Panel3.Controls.Add(Me.btnTarikTunai)
        Me.Panel3.Controls.Add(Me.btnTutupKasir)
        Me.Panel3.Controls.Add(Me.btnMitra)
        Me.Panel3.Controls.Add(Me.btnVoid)
        Me.Panel3.Controls.Add(Me.btnPromoList)
        Me.Panel3.Controls.Add(Me.btnKalkulator)
        Me.Panel3.Controls.Add(Me.btnDrawer)
        Me.Panel3.Location = New System.Drawing.Point(21, 491)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1009, 175)
        Me.Panel3.TabIndex = 46
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(18, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 16)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Version: 2.0.6"
        '
        'voidBW
        '
        Me.voidBW.WorkerReportsProgress = True
        Me.voidBW.WorkerSupportsCancellation = True
        '
        'POSGarvarex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1335, 725)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblNVoucer)
        Me.Controls.Add(Me.lblVoucher)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTotItem)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblSubTotalTop)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "POSGarvarex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "POS Garvarex"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
