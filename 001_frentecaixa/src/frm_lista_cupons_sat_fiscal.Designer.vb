<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_lista_cupons_sat_fiscal
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gdvCupons = New System.Windows.Forms.DataGridView()
        Me.IdCupom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataCFeFormatada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroCaixa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPFCNPJ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LiteralStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblCountRegistros = New System.Windows.Forms.Label()
        Me.btReimprimir = New System.Windows.Forms.Button()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.btReenviar = New System.Windows.Forms.Button()
        Me.btEmail = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        CType(Me.gdvCupons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gdvCupons
        '
        Me.gdvCupons.AllowUserToAddRows = False
        Me.gdvCupons.AllowUserToDeleteRows = False
        Me.gdvCupons.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvCupons.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.gdvCupons.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdCupom, Me.DataCFeFormatada, Me.NumeroCaixa, Me.ValorTotal, Me.CPFCNPJ, Me.LiteralStatus, Me.Chave})
        Me.gdvCupons.Location = New System.Drawing.Point(8, 8)
        Me.gdvCupons.MultiSelect = False
        Me.gdvCupons.ReadOnly = True
        Me.gdvCupons.RowHeadersVisible = False
        Me.gdvCupons.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvCupons.Size = New System.Drawing.Size(878, 400)
        Me.gdvCupons.Name = "gdvCupons"
        Me.gdvCupons.TabIndex = 0
        '
        'IdCupom
        '
        Me.IdCupom.DataPropertyName = "IdCupom"
        Me.IdCupom.HeaderText = "Cupom"
        Me.IdCupom.Name = "IdCupom"
        '
        'DataCFeFormatada
        '
        Me.DataCFeFormatada.DataPropertyName = "DataCFeFormatada"
        Me.DataCFeFormatada.HeaderText = "Data"
        Me.DataCFeFormatada.Name = "DataCFeFormatada"
        '
        'NumeroCaixa
        '
        Me.NumeroCaixa.DataPropertyName = "NumeroCaixa"
        Me.NumeroCaixa.HeaderText = "Cx"
        Me.NumeroCaixa.Name = "NumeroCaixa"
        '
        'ValorTotal
        '
        Me.ValorTotal.DataPropertyName = "ValorTotal"
        Me.ValorTotal.HeaderText = "Valor"
        Me.ValorTotal.Name = "ValorTotal"
        '
        'CPFCNPJ
        '
        Me.CPFCNPJ.DataPropertyName = "CPFCNPJ"
        Me.CPFCNPJ.HeaderText = "CPF/CNPJ"
        Me.CPFCNPJ.Name = "CPFCNPJ"
        '
        'LiteralStatus
        '
        Me.LiteralStatus.DataPropertyName = "LiteralStatus"
        Me.LiteralStatus.HeaderText = "Status"
        Me.LiteralStatus.Name = "LiteralStatus"
        '
        'Chave
        '
        Me.Chave.DataPropertyName = "Chave"
        Me.Chave.HeaderText = "Chave"
        Me.Chave.Name = "Chave"
        '
        'lblCountRegistros
        '
        Me.lblCountRegistros.AutoSize = True
        Me.lblCountRegistros.Location = New System.Drawing.Point(8, 416)
        Me.lblCountRegistros.Text = ""
        Me.lblCountRegistros.Name = "lblCountRegistros"
        Me.lblCountRegistros.TabIndex = 8
        '
        'btReimprimir
        '
        Me.btReimprimir.Location = New System.Drawing.Point(8, 438)
        Me.btReimprimir.Size = New System.Drawing.Size(140, 26)
        Me.btReimprimir.Text = "Reimprimir"
        Me.btReimprimir.UseVisualStyleBackColor = True
        Me.btReimprimir.Name = "btReimprimir"
        Me.btReimprimir.TabIndex = 9
        '
        'btCancelar
        '
        Me.btCancelar.Location = New System.Drawing.Point(154, 438)
        Me.btCancelar.Size = New System.Drawing.Size(140, 26)
        Me.btCancelar.Text = "Cancelar cupom"
        Me.btCancelar.UseVisualStyleBackColor = True
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.TabIndex = 10
        '
        'btReenviar
        '
        Me.btReenviar.Location = New System.Drawing.Point(300, 438)
        Me.btReenviar.Size = New System.Drawing.Size(140, 26)
        Me.btReenviar.Text = "Reenviar (retaguarda)"
        Me.btReenviar.UseVisualStyleBackColor = True
        Me.btReenviar.Name = "btReenviar"
        Me.btReenviar.TabIndex = 11
        '
        'btEmail
        '
        Me.btEmail.Location = New System.Drawing.Point(446, 438)
        Me.btEmail.Size = New System.Drawing.Size(140, 26)
        Me.btEmail.Text = "Enviar por e-mail"
        Me.btEmail.UseVisualStyleBackColor = True
        Me.btEmail.Name = "btEmail"
        Me.btEmail.TabIndex = 13
        '
        'btFechar
        '
        Me.btFechar.Location = New System.Drawing.Point(786, 438)
        Me.btFechar.Size = New System.Drawing.Size(100, 26)
        Me.btFechar.Text = "Fechar (F4)"
        Me.btFechar.UseVisualStyleBackColor = True
        Me.btFechar.Name = "btFechar"
        Me.btFechar.TabIndex = 12
        '
        'frm_lista_cupons_sat_fiscal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 472)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btReenviar)
        Me.Controls.Add(Me.btEmail)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.btReimprimir)
        Me.Controls.Add(Me.lblCountRegistros)
        Me.Controls.Add(Me.gdvCupons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_lista_cupons_sat_fiscal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cupons SAT Fiscal"
        CType(Me.gdvCupons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gdvCupons As DataGridView
    Friend WithEvents IdCupom As DataGridViewTextBoxColumn
    Friend WithEvents DataCFeFormatada As DataGridViewTextBoxColumn
    Friend WithEvents NumeroCaixa As DataGridViewTextBoxColumn
    Friend WithEvents ValorTotal As DataGridViewTextBoxColumn
    Friend WithEvents CPFCNPJ As DataGridViewTextBoxColumn
    Friend WithEvents LiteralStatus As DataGridViewTextBoxColumn
    Friend WithEvents Chave As DataGridViewTextBoxColumn
    Friend WithEvents lblCountRegistros As Label
    Friend WithEvents btReimprimir As Button
    Friend WithEvents btCancelar As Button
    Friend WithEvents btReenviar As Button
    Friend WithEvents btFechar As Button
    Friend WithEvents btEmail As Button
End Class
