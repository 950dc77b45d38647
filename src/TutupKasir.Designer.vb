<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TutupKasir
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUserid = New System.Windows.Forms.TextBox()
        Me.btnTampil = New System.Windows.Forms.Button()
        Me.txtLaporan = New System.Windows.Forms.TextBox()
        Me.btnTutup = New System.Windows.Forms.Button()
        Me.btnBatal = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 19)
        Me.Label1.Text = "User ID Kasir"
        '
        'txtUserid
        '
        Me.txtUserid.Location = New System.Drawing.Point(124, 20)
        Me.txtUserid.Name = "txtUserid"
        Me.txtUserid.Size = New System.Drawing.Size(160, 20)
        Me.txtUserid.TabIndex = 1
        Me.txtUserid.Text = ""
        '
        'btnTampil
        '
        Me.btnTampil.Location = New System.Drawing.Point(294, 17)
        Me.btnTampil.Name = "btnTampil"
        Me.btnTampil.Size = New System.Drawing.Size(90, 26)
        Me.btnTampil.TabIndex = 2
        Me.btnTampil.Text = "Tampilkan"
        Me.btnTampil.UseVisualStyleBackColor = True
        '
        'txtLaporan
        '
        Me.txtLaporan.Location = New System.Drawing.Point(20, 55)
        Me.txtLaporan.Name = "txtLaporan"
        Me.txtLaporan.Multiline = True
        Me.txtLaporan.ReadOnly = True
        Me.txtLaporan.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.txtLaporan.Size = New System.Drawing.Size(364, 280)
        Me.txtLaporan.TabIndex = 3
        Me.txtLaporan.Text = ""
        '
        'btnTutup
        '
        Me.btnTutup.Location = New System.Drawing.Point(200, 348)
        Me.btnTutup.Name = "btnTutup"
        Me.btnTutup.Size = New System.Drawing.Size(90, 28)
        Me.btnTutup.TabIndex = 4
        Me.btnTutup.Text = "Tutup Kasir"
        Me.btnTutup.UseVisualStyleBackColor = True
        '
        'btnBatal
        '
        Me.btnBatal.Location = New System.Drawing.Point(294, 348)
        Me.btnBatal.Name = "btnBatal"
        Me.btnBatal.Size = New System.Drawing.Size(90, 28)
        Me.btnBatal.TabIndex = 5
        Me.btnBatal.Text = "Batal"
        Me.btnBatal.UseVisualStyleBackColor = True
        '
        'TutupKasir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 390)
        Me.Controls.Add(Me.btnBatal)
        Me.Controls.Add(Me.btnTutup)
        Me.Controls.Add(Me.txtLaporan)
        Me.Controls.Add(Me.btnTampil)
        Me.Controls.Add(Me.txtUserid)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "TutupKasir"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tutup Kasir"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserid As System.Windows.Forms.TextBox
    Friend WithEvents btnTampil As System.Windows.Forms.Button
    Friend WithEvents txtLaporan As System.Windows.Forms.TextBox
    Friend WithEvents btnTutup As System.Windows.Forms.Button
    Friend WithEvents btnBatal As System.Windows.Forms.Button
End Class
