' Declares the controls and components of a Windows Forms form. These are labels, text boxes, a
' combo box, panels, menu items, a print document, four background workers and the text box
' columns of a data grid. Each is a Friend WithEvents field, so methods of this class can attach
' to its events through Handles clauses. A private region adds a class-level ODBC command, an
' Object-typed field and two parallel sets of three strings. These fields keep state between event
' handlers, which locals cannot do once a handler returns.
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Net.Sockets
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls. Assigning a new
    ''' object to a WithEvents field detaches Handles-bound handlers from the old object and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' A text box holds its value as text, so arithmetic on it needs a conversion. For example,
    ''' empty text makes Decimal.Parse throw, but Val returns 0 for it.
    ''' </summary>
    Friend WithEvents txtSubTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents btnBatalBayar As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtVoucher As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTunai As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtKdebet As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtKkredit As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKembali As System.Windows.Forms.TextBox
    Friend WithEvents txtNoKartu As System.Windows.Forms.TextBox
    Friend WithEvents txtNamaPemilik As System.Windows.Forms.TextBox
    Friend WithEvents txtApproval As System.Windows.Forms.TextBox
    Friend WithEvents cmbEdc As System.Windows.Forms.ComboBox
    Friend WithEvents lblTanggal As System.Windows.Forms.Label
    Friend WithEvents lblJam As System.Windows.Forms.Label
    Friend WithEvents KeluarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblVoucher As System.Windows.Forms.Label
    Friend WithEvents lblNVoucer As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' After Print is called, PrintPage is raised again only while the handler sets e.HasMorePages
    ''' to True.
    ''' </summary>
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch controls. When the worker is
    ''' started from the UI thread, RunWorkerCompleted is raised back on it. Calling RunWorkerAsync
    ''' while the same worker is still busy throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents voidBW As System.ComponentModel.BackgroundWorker
    Friend WithEvents mainTunaiBW As System.ComponentModel.BackgroundWorker
    Friend WithEvents mainKartuBW As System.ComponentModel.BackgroundWorker
    Friend WithEvents postingNotaBW As System.ComponentModel.BackgroundWorker
    Friend WithEvents AlterraAddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Each column object is one grid column, and its cells are reached through the grid's rows by
    ''' column name or index.
    ''' </summary>
    Friend WithEvents barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents barang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents satuan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents harga As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents disc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hbeli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BARA1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAXQ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tetap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hjual As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hjuale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents zqty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bara As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EjurnalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel

#Region "variable"
    ''' <summary>
    ''' One command object held at class level, Nothing until assigned, so one method can prepare it
    ''' and others can execute it.
    ''' </summary>
    Private cmd As OdbcCommand

    ''' <summary>
    ''' Because the field is typed as Object, member access and operators on it bind at run time.
    ''' </summary>
    Private panjang As Object
    ''' <summary>
    ''' All six fields are String and start as Nothing until assigned. Code that reads them must
    ''' handle Nothing as well as any text stored later.
    ''' </summary>
    Private noCard1 As String
    Private nmCard1 As String
    Private appr1 As String
    ''' <summary>
    ''' These mirror the three fields above, so two separate sets of the same values can be held at
    ''' once.
    ''' </summary>
    Private noCard2 As String
    Private nmCard2 As String
    Private appr2 As String

#End Region

End Class
