<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_retorno_consulta_sat
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.Valor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gdvRetornoSAT = New System.Windows.Forms.DataGridView()
        CType(Me.gdvRetornoSAT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = Global.frente_caixa.My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(0, 553)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(235, 53)
        Me.btFechar.TabIndex = 1
        Me.btFechar.Text = "FECHAR (F4)"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'Valor
        '
        Me.Valor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Valor.DataPropertyName = "Valor"
        Me.Valor.HeaderText = "Valor"
        Me.Valor.Name = "Valor"
        Me.Valor.ReadOnly = True
        '
        'gdvRetornoSAT
        '
        Me.gdvRetornoSAT.AllowUserToAddRows = False
        Me.gdvRetornoSAT.AllowUserToDeleteRows = False
        Me.gdvRetornoSAT.AllowUserToResizeColumns = False
        Me.gdvRetornoSAT.AllowUserToResizeRows = False
        Me.gdvRetornoSAT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvRetornoSAT.ColumnHeadersVisible = False
        Me.gdvRetornoSAT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Valor})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gdvRetornoSAT.DefaultCellStyle = DataGridViewCellStyle1
        Me.gdvRetornoSAT.Location = New System.Drawing.Point(0, 0)
        Me.gdvRetornoSAT.Name = "gdvRetornoSAT"
        Me.gdvRetornoSAT.ReadOnly = True
        Me.gdvRetornoSAT.RowHeadersVisible = False
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gdvRetornoSAT.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.gdvRetornoSAT.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gdvRetornoSAT.Size = New System.Drawing.Size(235, 547)
        Me.gdvRetornoSAT.TabIndex = 0
        '
        'frm_retorno_consulta_sat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(235, 606)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.gdvRetornoSAT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_retorno_consulta_sat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RETORNO CONSULTA SAT"
        CType(Me.gdvRetornoSAT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents Valor As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents gdvRetornoSAT As System.Windows.Forms.DataGridView
End Class
