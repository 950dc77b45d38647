<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PostingNotaKaryawan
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
        Me.dgvNota = New System.Windows.Forms.DataGridView()
        Me.btnPosting = New System.Windows.Forms.Button()
        Me.btnBatal = New System.Windows.Forms.Button()
        CType(Me.dgvNota, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvNota
        '
        Me.dgvNota.AllowUserToAddRows = False
        Me.dgvNota.ReadOnly = True
        Me.dgvNota.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvNota.Location = New System.Drawing.Point(12, 12)
        Me.dgvNota.Name = "dgvNota"
        Me.dgvNota.Size = New System.Drawing.Size(496, 270)
        Me.dgvNota.TabIndex = 0
        '
        'btnPosting
        '
        Me.btnPosting.Location = New System.Drawing.Point(318, 290)
        Me.btnPosting.Name = "btnPosting"
        Me.btnPosting.Size = New System.Drawing.Size(90, 28)
        Me.btnPosting.TabIndex = 1
        Me.btnPosting.Text = "Posting"
        Me.btnPosting.UseVisualStyleBackColor = True
        '
        'btnBatal
        '
        Me.btnBatal.Location = New System.Drawing.Point(418, 290)
        Me.btnBatal.Name = "btnBatal"
        Me.btnBatal.Size = New System.Drawing.Size(90, 28)
        Me.btnBatal.TabIndex = 2
        Me.btnBatal.Text = "Batal"
        Me.btnBatal.UseVisualStyleBackColor = True
        '
        'PostingNotaKaryawan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 330)
        Me.Controls.Add(Me.btnBatal)
        Me.Controls.Add(Me.btnPosting)
        Me.Controls.Add(Me.dgvNota)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "PostingNotaKaryawan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Posting Nota Karyawan"
        CType(Me.dgvNota, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvNota As System.Windows.Forms.DataGridView
    Friend WithEvents btnPosting As System.Windows.Forms.Button
    Friend WithEvents btnBatal As System.Windows.Forms.Button
End Class
