<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_pagamento_cupom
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
        Me.lblTituloTotal = New System.Windows.Forms.Label()
        Me.lblTotalCompra = New System.Windows.Forms.Label()
        Me.lblDesconto = New System.Windows.Forms.Label()
        Me.lblRestante = New System.Windows.Forms.Label()
        Me.lblTroco = New System.Windows.Forms.Label()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.lblNomeCliente = New System.Windows.Forms.Label()
        Me.lblClienteEntrega = New System.Windows.Forms.Label()
        Me.lstFormasPagamento = New System.Windows.Forms.ListBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.textCartaoFidelidade = New System.Windows.Forms.TextBox()
        Me.lblBandeira = New System.Windows.Forms.Label()
        Me.dropBandeira = New System.Windows.Forms.ComboBox()
        Me.textAutorizacao = New System.Windows.Forms.TextBox()
        Me.lblParcelas = New System.Windows.Forms.Label()
        Me.dropParcelas = New System.Windows.Forms.ComboBox()
        Me.gdvValoresPagos = New System.Windows.Forms.DataGridView()
        Me.Sequencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeFormaPagamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroParcelamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btAdicionar = New System.Windows.Forms.Button()
        Me.btDesconto = New System.Windows.Forms.Button()
        Me.btClienteEntrega = New System.Windows.Forms.Button()
        Me.btRemover = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        CType(Me.gdvValoresPagos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTituloTotal
        '
        Me.lblTituloTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTituloTotal.Location = New System.Drawing.Point(12, 9)
        Me.lblTituloTotal.Name = "lblTituloTotal"
        Me.lblTituloTotal.Size = New System.Drawing.Size(180, 30)
        Me.lblTituloTotal.Text = "TOTAL DA COMPRA"
        '
        'lblTotalCompra
        '
        Me.lblTotalCompra.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalCompra.Location = New System.Drawing.Point(190, 4)
        Me.lblTotalCompra.Name = "lblTotalCompra"
        Me.lblTotalCompra.Size = New System.Drawing.Size(200, 36)
        Me.lblTotalCompra.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDesconto
        '
        Me.lblDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblDesconto.Location = New System.Drawing.Point(12, 44)
        Me.lblDesconto.Name = "lblDesconto"
        Me.lblDesconto.Size = New System.Drawing.Size(378, 24)
        '
        'lblRestante
        '
        Me.lblRestante.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblRestante.ForeColor = System.Drawing.Color.DarkRed
        Me.lblRestante.Location = New System.Drawing.Point(12, 70)
        Me.lblRestante.Name = "lblRestante"
        Me.lblRestante.Size = New System.Drawing.Size(378, 30)
        '
        'lblTroco
        '
        Me.lblTroco.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblTroco.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblTroco.Location = New System.Drawing.Point(12, 102)
        Me.lblTroco.Name = "lblTroco"
        Me.lblTroco.Size = New System.Drawing.Size(378, 30)
        '
        'lblCliente
        '
        Me.lblCliente.Location = New System.Drawing.Point(410, 9)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(60, 20)
        '
        'lblNomeCliente
        '
        Me.lblNomeCliente.Location = New System.Drawing.Point(470, 9)
        Me.lblNomeCliente.Name = "lblNomeCliente"
        Me.lblNomeCliente.Size = New System.Drawing.Size(250, 20)
        '
        'lblClienteEntrega
        '
        Me.lblClienteEntrega.Location = New System.Drawing.Point(410, 32)
        Me.lblClienteEntrega.Name = "lblClienteEntrega"
        Me.lblClienteEntrega.Size = New System.Drawing.Size(310, 20)
        '
        'lstFormasPagamento
        '
        Me.lstFormasPagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.lstFormasPagamento.Location = New System.Drawing.Point(12, 140)
        Me.lstFormasPagamento.Name = "lstFormasPagamento"
        Me.lstFormasPagamento.Size = New System.Drawing.Size(250, 130)
        Me.lstFormasPagamento.TabIndex = 1
        '
        'lblValor
        '
        Me.lblValor.Location = New System.Drawing.Point(272, 140)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(118, 18)
        Me.lblValor.Text = "VALOR (ENTER)"
        '
        'textCartaoFidelidade
        '
        Me.textCartaoFidelidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.textCartaoFidelidade.Location = New System.Drawing.Point(272, 160)
        Me.textCartaoFidelidade.Name = "textCartaoFidelidade"
        Me.textCartaoFidelidade.Size = New System.Drawing.Size(180, 35)
        Me.textCartaoFidelidade.TabIndex = 0
        Me.textCartaoFidelidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBandeira
        '
        Me.lblBandeira.Location = New System.Drawing.Point(462, 140)
        Me.lblBandeira.Name = "lblBandeira"
        Me.lblBandeira.Size = New System.Drawing.Size(258, 18)
        Me.lblBandeira.Text = "BANDEIRA / AUTORIZAÇÃO"
        '
        'dropBandeira
        '
        Me.dropBandeira.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropBandeira.Location = New System.Drawing.Point(462, 160)
        Me.dropBandeira.Name = "dropBandeira"
        Me.dropBandeira.Size = New System.Drawing.Size(140, 21)
        Me.dropBandeira.TabIndex = 2
        '
        'textAutorizacao
        '
        Me.textAutorizacao.Location = New System.Drawing.Point(608, 160)
        Me.textAutorizacao.Name = "textAutorizacao"
        Me.textAutorizacao.Size = New System.Drawing.Size(112, 20)
        Me.textAutorizacao.TabIndex = 3
        '
        'lblParcelas
        '
        Me.lblParcelas.Location = New System.Drawing.Point(462, 190)
        Me.lblParcelas.Name = "lblParcelas"
        Me.lblParcelas.Size = New System.Drawing.Size(80, 18)
        Me.lblParcelas.Text = "PARCELAS"
        '
        'dropParcelas
        '
        Me.dropParcelas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropParcelas.Location = New System.Drawing.Point(542, 188)
        Me.dropParcelas.Name = "dropParcelas"
        Me.dropParcelas.Size = New System.Drawing.Size(60, 21)
        Me.dropParcelas.TabIndex = 4
        '
        'gdvValoresPagos
        '
        Me.gdvValoresPagos.AllowUserToAddRows = False
        Me.gdvValoresPagos.AllowUserToDeleteRows = False
        Me.gdvValoresPagos.ReadOnly = True
        Me.gdvValoresPagos.RowHeadersVisible = False
        Me.gdvValoresPagos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvValoresPagos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sequencia, Me.NomeFormaPagamento, Me.Valor, Me.NumeroParcelamento})
        Me.gdvValoresPagos.Location = New System.Drawing.Point(12, 280)
        Me.gdvValoresPagos.Name = "gdvValoresPagos"
        Me.gdvValoresPagos.Size = New System.Drawing.Size(708, 150)
        Me.gdvValoresPagos.TabIndex = 5
        '
        'Sequencia
        '
        Me.Sequencia.DataPropertyName = "Sequencia"
        Me.Sequencia.HeaderText = "Seq."
        Me.Sequencia.Name = "Sequencia"
        Me.Sequencia.Width = 50
        '
        'NomeFormaPagamento
        '
        Me.NomeFormaPagamento.DataPropertyName = "NomeFormaPagamento"
        Me.NomeFormaPagamento.HeaderText = "Forma de Pagamento"
        Me.NomeFormaPagamento.Name = "NomeFormaPagamento"
        Me.NomeFormaPagamento.Width = 300
        '
        'Valor
        '
        Me.Valor.DataPropertyName = "Valor"
        Me.Valor.DefaultCellStyle.Format = "N2"
        Me.Valor.HeaderText = "Valor"
        Me.Valor.Name = "Valor"
        Me.Valor.Width = 150
        '
        'NumeroParcelamento
        '
        Me.NumeroParcelamento.DataPropertyName = "NumeroParcelamento"
        Me.NumeroParcelamento.HeaderText = "Parcelas"
        Me.NumeroParcelamento.Name = "NumeroParcelamento"
        Me.NumeroParcelamento.Width = 100
        '
        'btAdicionar
        '
        Me.btAdicionar.Location = New System.Drawing.Point(272, 205)
        Me.btAdicionar.Name = "btAdicionar"
        Me.btAdicionar.Size = New System.Drawing.Size(180, 30)
        Me.btAdicionar.TabIndex = 6
        Me.btAdicionar.Text = "ENTER - Adicionar"
        Me.btAdicionar.UseVisualStyleBackColor = True
        '
        'btDesconto
        '
        Me.btDesconto.Location = New System.Drawing.Point(12, 440)
        Me.btDesconto.Name = "btDesconto"
        Me.btDesconto.Size = New System.Drawing.Size(135, 36)
        Me.btDesconto.TabIndex = 7
        Me.btDesconto.Text = "F2 - Desconto"
        Me.btDesconto.UseVisualStyleBackColor = True
        '
        'btClienteEntrega
        '
        Me.btClienteEntrega.Location = New System.Drawing.Point(153, 440)
        Me.btClienteEntrega.Name = "btClienteEntrega"
        Me.btClienteEntrega.Size = New System.Drawing.Size(170, 36)
        Me.btClienteEntrega.TabIndex = 8
        Me.btClienteEntrega.Text = "F3 - Cliente Entrega"
        Me.btClienteEntrega.UseVisualStyleBackColor = True
        '
        'btRemover
        '
        Me.btRemover.Location = New System.Drawing.Point(329, 440)
        Me.btRemover.Name = "btRemover"
        Me.btRemover.Size = New System.Drawing.Size(200, 36)
        Me.btRemover.TabIndex = 9
        Me.btRemover.Text = "DEL - Remover Pagamento"
        Me.btRemover.UseVisualStyleBackColor = True
        '
        'btFechar
        '
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(585, 440)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(135, 36)
        Me.btFechar.TabIndex = 10
        Me.btFechar.Text = "F4 - Voltar"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'frm_pagamento_cupom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(732, 488)
        Me.Controls.Add(Me.lblTituloTotal)
        Me.Controls.Add(Me.lblTotalCompra)
        Me.Controls.Add(Me.lblDesconto)
        Me.Controls.Add(Me.lblRestante)
        Me.Controls.Add(Me.lblTroco)
        Me.Controls.Add(Me.lblCliente)
        Me.Controls.Add(Me.lblNomeCliente)
        Me.Controls.Add(Me.lblClienteEntrega)
        Me.Controls.Add(Me.lstFormasPagamento)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.textCartaoFidelidade)
        Me.Controls.Add(Me.lblBandeira)
        Me.Controls.Add(Me.dropBandeira)
        Me.Controls.Add(Me.textAutorizacao)
        Me.Controls.Add(Me.lblParcelas)
        Me.Controls.Add(Me.dropParcelas)
        Me.Controls.Add(Me.gdvValoresPagos)
        Me.Controls.Add(Me.btAdicionar)
        Me.Controls.Add(Me.btDesconto)
        Me.Controls.Add(Me.btClienteEntrega)
        Me.Controls.Add(Me.btRemover)
        Me.Controls.Add(Me.btFechar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_pagamento_cupom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PAGAMENTO"
        CType(Me.gdvValoresPagos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTituloTotal As System.Windows.Forms.Label
    Friend WithEvents lblTotalCompra As System.Windows.Forms.Label
    Friend WithEvents lblDesconto As System.Windows.Forms.Label
    Friend WithEvents lblRestante As System.Windows.Forms.Label
    Friend WithEvents lblTroco As System.Windows.Forms.Label
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents lblNomeCliente As System.Windows.Forms.Label
    Friend WithEvents lblClienteEntrega As System.Windows.Forms.Label
    Friend WithEvents lstFormasPagamento As System.Windows.Forms.ListBox
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents textCartaoFidelidade As System.Windows.Forms.TextBox
    Friend WithEvents lblBandeira As System.Windows.Forms.Label
    Friend WithEvents dropBandeira As System.Windows.Forms.ComboBox
    Friend WithEvents textAutorizacao As System.Windows.Forms.TextBox
    Friend WithEvents lblParcelas As System.Windows.Forms.Label
    Friend WithEvents dropParcelas As System.Windows.Forms.ComboBox
    Friend WithEvents gdvValoresPagos As System.Windows.Forms.DataGridView
    Friend WithEvents Sequencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeFormaPagamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Valor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumeroParcelamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btAdicionar As System.Windows.Forms.Button
    Friend WithEvents btDesconto As System.Windows.Forms.Button
    Friend WithEvents btClienteEntrega As System.Windows.Forms.Button
    Friend WithEvents btRemover As System.Windows.Forms.Button
    Friend WithEvents btFechar As System.Windows.Forms.Button
End Class
