<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_orcamento_novo_alterar
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblDataDe = New System.Windows.Forms.Label()
        Me.textDataDe = New System.Windows.Forms.TextBox()
        Me.lblDataAte = New System.Windows.Forms.Label()
        Me.textDataAte = New System.Windows.Forms.TextBox()
        Me.dropStatus = New System.Windows.Forms.ComboBox()
        Me.chkExcluidos = New System.Windows.Forms.CheckBox()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.gdvOrcamentos = New System.Windows.Forms.DataGridView()
        Me.lblOrcamento = New System.Windows.Forms.Label()
        Me.btNovo = New System.Windows.Forms.Button()
        Me.btCliente = New System.Windows.Forms.Button()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.lblEntrega = New System.Windows.Forms.Label()
        Me.dtEntrega = New System.Windows.Forms.DateTimePicker()
        Me.chkEmiteNFe = New System.Windows.Forms.CheckBox()
        Me.chkEmiteNFP = New System.Windows.Forms.CheckBox()
        Me.chkReceberNaEntrega = New System.Windows.Forms.CheckBox()
        Me.lblObs = New System.Windows.Forms.Label()
        Me.textObs = New System.Windows.Forms.TextBox()
        Me.lblProduto = New System.Windows.Forms.Label()
        Me.textCodigoProduto = New System.Windows.Forms.TextBox()
        Me.lblQtd = New System.Windows.Forms.Label()
        Me.textQtd = New System.Windows.Forms.TextBox()
        Me.btAdicionaProduto = New System.Windows.Forms.Button()
        Me.btBuscaProduto = New System.Windows.Forms.Button()
        Me.btRemoveProduto = New System.Windows.Forms.Button()
        Me.gdvItens = New System.Windows.Forms.DataGridView()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btGravar = New System.Windows.Forms.Button()
        Me.colAlterar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colConverter = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colExcluir = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colImprimir = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colIdOrcamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNomeCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDataEmissao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDataEntrega = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotalPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIdVendedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLiteralConverteuVenda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLiteralRecebeNaEntrega = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemSequencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemCodigoEan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemNome = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemQtd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemPreco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemSubTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.gdvOrcamentos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gdvItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblDataDe.Location = New System.Drawing.Point(12, 18)
        Me.lblDataDe.Name = "lblDataDe"
        Me.lblDataDe.Text = "Emissão de"
        Me.lblDataDe.AutoSize = True
        Me.lblDataDe.TabIndex = 0
        Me.textDataDe.Location = New System.Drawing.Point(80, 15)
        Me.textDataDe.Name = "textDataDe"
        Me.textDataDe.Size = New System.Drawing.Size(80, 20)
        Me.textDataDe.MaxLength = 10
        Me.textDataDe.TabIndex = 1
        Me.lblDataAte.Location = New System.Drawing.Point(166, 18)
        Me.lblDataAte.Name = "lblDataAte"
        Me.lblDataAte.Text = "até"
        Me.lblDataAte.AutoSize = True
        Me.lblDataAte.TabIndex = 2
        Me.textDataAte.Location = New System.Drawing.Point(192, 15)
        Me.textDataAte.Name = "textDataAte"
        Me.textDataAte.Size = New System.Drawing.Size(80, 20)
        Me.textDataAte.MaxLength = 10
        Me.textDataAte.TabIndex = 3
        Me.dropStatus.Location = New System.Drawing.Point(280, 15)
        Me.dropStatus.Name = "dropStatus"
        Me.dropStatus.Size = New System.Drawing.Size(110, 21)
        Me.dropStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dropStatus.TabIndex = 4
        Me.dropStatus.Items.AddRange(New Object() {"ORCAMENTO", "VENDA", "TODOS"})
        Me.chkExcluidos.Location = New System.Drawing.Point(400, 16)
        Me.chkExcluidos.Name = "chkExcluidos"
        Me.chkExcluidos.Size = New System.Drawing.Size(90, 17)
        Me.chkExcluidos.Text = "Excluídos"
        Me.chkExcluidos.AutoSize = True
        Me.chkExcluidos.TabIndex = 5
        Me.btBuscar.Location = New System.Drawing.Point(500, 8)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(110, 32)
        Me.btBuscar.Text = "F5 - BUSCAR"
        Me.btBuscar.UseVisualStyleBackColor = True
        Me.btBuscar.Image = Global.frente_caixa.My.Resources.Resources.buscar
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.TabIndex = 6
        Me.btFechar.Location = New System.Drawing.Point(766, 8)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(120, 32)
        Me.btFechar.Text = "F4 - FECHAR"
        Me.btFechar.UseVisualStyleBackColor = True
        Me.btFechar.Image = Global.frente_caixa.My.Resources.Resources.close_frm
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.TabIndex = 7
        Me.gdvOrcamentos.Location = New System.Drawing.Point(12, 48)
        Me.gdvOrcamentos.Name = "gdvOrcamentos"
        Me.gdvOrcamentos.Size = New System.Drawing.Size(874, 220)
        Me.gdvOrcamentos.AllowUserToAddRows = False
        Me.gdvOrcamentos.AllowUserToDeleteRows = False
        Me.gdvOrcamentos.ReadOnly = True
        Me.gdvOrcamentos.RowHeadersVisible = False
        Me.gdvOrcamentos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvOrcamentos.TabIndex = 8
        Me.gdvOrcamentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAlterar, Me.colConverter, Me.colExcluir, Me.colImprimir, Me.colIdOrcamento, Me.colNomeCliente, Me.colDataEmissao, Me.colDataEntrega, Me.colTotalPedido, Me.colIdVendedor, Me.colLiteralConverteuVenda, Me.colLiteralRecebeNaEntrega})
        Me.lblOrcamento.Location = New System.Drawing.Point(12, 280)
        Me.lblOrcamento.Name = "lblOrcamento"
        Me.lblOrcamento.Text = ""
        Me.lblOrcamento.AutoSize = True
        Me.lblOrcamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblOrcamento.TabIndex = 9
        Me.btNovo.Location = New System.Drawing.Point(766, 274)
        Me.btNovo.Name = "btNovo"
        Me.btNovo.Size = New System.Drawing.Size(120, 32)
        Me.btNovo.Text = "F2 - NOVO"
        Me.btNovo.UseVisualStyleBackColor = True
        Me.btNovo.Image = Global.frente_caixa.My.Resources.Resources.orcamento_add
        Me.btNovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btNovo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btNovo.TabIndex = 10
        Me.btCliente.Location = New System.Drawing.Point(12, 308)
        Me.btCliente.Name = "btCliente"
        Me.btCliente.Size = New System.Drawing.Size(120, 32)
        Me.btCliente.Text = "F3 - CLIENTE"
        Me.btCliente.UseVisualStyleBackColor = True
        Me.btCliente.TabIndex = 11
        Me.lblCliente.Location = New System.Drawing.Point(140, 318)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Text = ""
        Me.lblCliente.AutoSize = True
        Me.lblCliente.TabIndex = 12
        Me.lblEntrega.Location = New System.Drawing.Point(12, 352)
        Me.lblEntrega.Name = "lblEntrega"
        Me.lblEntrega.Text = "Entrega"
        Me.lblEntrega.AutoSize = True
        Me.lblEntrega.TabIndex = 13
        Me.dtEntrega.Location = New System.Drawing.Point(80, 348)
        Me.dtEntrega.Name = "dtEntrega"
        Me.dtEntrega.Size = New System.Drawing.Size(100, 20)
        Me.dtEntrega.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtEntrega.TabIndex = 14
        Me.chkEmiteNFe.Location = New System.Drawing.Point(200, 350)
        Me.chkEmiteNFe.Name = "chkEmiteNFe"
        Me.chkEmiteNFe.Size = New System.Drawing.Size(80, 17)
        Me.chkEmiteNFe.Text = "Emite NFe"
        Me.chkEmiteNFe.AutoSize = True
        Me.chkEmiteNFe.TabIndex = 15
        Me.chkEmiteNFP.Location = New System.Drawing.Point(290, 350)
        Me.chkEmiteNFP.Name = "chkEmiteNFP"
        Me.chkEmiteNFP.Size = New System.Drawing.Size(80, 17)
        Me.chkEmiteNFP.Text = "Emite NFP"
        Me.chkEmiteNFP.AutoSize = True
        Me.chkEmiteNFP.TabIndex = 16
        Me.chkReceberNaEntrega.Location = New System.Drawing.Point(380, 350)
        Me.chkReceberNaEntrega.Name = "chkReceberNaEntrega"
        Me.chkReceberNaEntrega.Size = New System.Drawing.Size(120, 17)
        Me.chkReceberNaEntrega.Text = "Receber na entrega"
        Me.chkReceberNaEntrega.AutoSize = True
        Me.chkReceberNaEntrega.TabIndex = 17
        Me.lblObs.Location = New System.Drawing.Point(12, 380)
        Me.lblObs.Name = "lblObs"
        Me.lblObs.Text = "Obs"
        Me.lblObs.AutoSize = True
        Me.lblObs.TabIndex = 18
        Me.textObs.Location = New System.Drawing.Point(80, 377)
        Me.textObs.Name = "textObs"
        Me.textObs.Size = New System.Drawing.Size(806, 20)
        Me.textObs.TabIndex = 19
        Me.lblProduto.Location = New System.Drawing.Point(12, 416)
        Me.lblProduto.Name = "lblProduto"
        Me.lblProduto.Text = "Produto"
        Me.lblProduto.AutoSize = True
        Me.lblProduto.TabIndex = 20
        Me.textCodigoProduto.Location = New System.Drawing.Point(80, 413)
        Me.textCodigoProduto.Name = "textCodigoProduto"
        Me.textCodigoProduto.Size = New System.Drawing.Size(140, 20)
        Me.textCodigoProduto.MaxLength = 20
        Me.textCodigoProduto.TabIndex = 21
        Me.lblQtd.Location = New System.Drawing.Point(228, 416)
        Me.lblQtd.Name = "lblQtd"
        Me.lblQtd.Text = "Qtd"
        Me.lblQtd.AutoSize = True
        Me.lblQtd.TabIndex = 22
        Me.textQtd.Location = New System.Drawing.Point(256, 413)
        Me.textQtd.Name = "textQtd"
        Me.textQtd.Size = New System.Drawing.Size(60, 20)
        Me.textQtd.Text = "1"
        Me.textQtd.TabIndex = 23
        Me.btAdicionaProduto.Location = New System.Drawing.Point(324, 406)
        Me.btAdicionaProduto.Name = "btAdicionaProduto"
        Me.btAdicionaProduto.Size = New System.Drawing.Size(110, 32)
        Me.btAdicionaProduto.Text = "ADICIONAR"
        Me.btAdicionaProduto.UseVisualStyleBackColor = True
        Me.btAdicionaProduto.Image = Global.frente_caixa.My.Resources.Resources.orcamento_add
        Me.btAdicionaProduto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAdicionaProduto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btAdicionaProduto.TabIndex = 24
        Me.btBuscaProduto.Location = New System.Drawing.Point(440, 406)
        Me.btBuscaProduto.Name = "btBuscaProduto"
        Me.btBuscaProduto.Size = New System.Drawing.Size(120, 32)
        Me.btBuscaProduto.Text = "F11 - BUSCAR"
        Me.btBuscaProduto.UseVisualStyleBackColor = True
        Me.btBuscaProduto.Image = Global.frente_caixa.My.Resources.Resources.orcamento_busca_prod
        Me.btBuscaProduto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscaProduto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscaProduto.TabIndex = 25
        Me.btRemoveProduto.Location = New System.Drawing.Point(566, 406)
        Me.btRemoveProduto.Name = "btRemoveProduto"
        Me.btRemoveProduto.Size = New System.Drawing.Size(110, 32)
        Me.btRemoveProduto.Text = "REMOVER"
        Me.btRemoveProduto.UseVisualStyleBackColor = True
        Me.btRemoveProduto.Image = Global.frente_caixa.My.Resources.Resources.orcamento_remove_produto
        Me.btRemoveProduto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRemoveProduto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btRemoveProduto.TabIndex = 26
        Me.gdvItens.Location = New System.Drawing.Point(12, 446)
        Me.gdvItens.Name = "gdvItens"
        Me.gdvItens.Size = New System.Drawing.Size(874, 150)
        Me.gdvItens.AllowUserToAddRows = False
        Me.gdvItens.AllowUserToDeleteRows = False
        Me.gdvItens.ReadOnly = True
        Me.gdvItens.RowHeadersVisible = False
        Me.gdvItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvItens.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvItens.TabIndex = 27
        Me.gdvItens.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItemSequencia, Me.colItemCodigoEan, Me.colItemNome, Me.colItemQtd, Me.colItemPreco, Me.colItemSubTotal})
        Me.lblTotal.Location = New System.Drawing.Point(12, 612)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Text = ""
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.TabIndex = 28
        Me.btGravar.Location = New System.Drawing.Point(766, 604)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(120, 32)
        Me.btGravar.Text = "F6 - GRAVAR"
        Me.btGravar.UseVisualStyleBackColor = True
        Me.btGravar.Image = Global.frente_caixa.My.Resources.Resources.ok
        Me.btGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btGravar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btGravar.TabIndex = 29
        Me.colAlterar.Name = "colAlterar"
        Me.colAlterar.HeaderText = ""
        Me.colAlterar.Image = Global.frente_caixa.My.Resources.Resources.orcamento_gdv_alterar
        Me.colAlterar.ToolTipText = "Alterar"
        Me.colAlterar.Width = 30
        Me.colConverter.Name = "colConverter"
        Me.colConverter.HeaderText = ""
        Me.colConverter.Image = Global.frente_caixa.My.Resources.Resources.orcamento_gdv_converter_venda
        Me.colConverter.ToolTipText = "Converter em venda"
        Me.colConverter.Width = 30
        Me.colExcluir.Name = "colExcluir"
        Me.colExcluir.HeaderText = ""
        Me.colExcluir.Image = Global.frente_caixa.My.Resources.Resources.orcamento_gdv_excluir
        Me.colExcluir.ToolTipText = "Excluir"
        Me.colExcluir.Width = 30
        Me.colImprimir.Name = "colImprimir"
        Me.colImprimir.HeaderText = ""
        Me.colImprimir.Image = Global.frente_caixa.My.Resources.Resources.orcamento_gdv_imprime
        Me.colImprimir.ToolTipText = "Imprimir"
        Me.colImprimir.Width = 30
        Me.colIdOrcamento.Name = "colIdOrcamento"
        Me.colIdOrcamento.DataPropertyName = "IdOrcamento"
        Me.colIdOrcamento.HeaderText = "N."
        Me.colIdOrcamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colNomeCliente.Name = "colNomeCliente"
        Me.colNomeCliente.DataPropertyName = "NomeCliente"
        Me.colNomeCliente.HeaderText = "Cliente"
        Me.colNomeCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDataEmissao.Name = "colDataEmissao"
        Me.colDataEmissao.DataPropertyName = "DataEmissao"
        Me.colDataEmissao.HeaderText = "Emissão"
        Me.colDataEmissao.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDataEntrega.Name = "colDataEntrega"
        Me.colDataEntrega.DataPropertyName = "DataEntrega"
        Me.colDataEntrega.HeaderText = "Entrega"
        Me.colDataEntrega.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTotalPedido.Name = "colTotalPedido"
        Me.colTotalPedido.DataPropertyName = "TotalPedido"
        Me.colTotalPedido.HeaderText = "Total"
        Me.colTotalPedido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTotalPedido.DefaultCellStyle.Format = "N2"
        Me.colIdVendedor.Name = "colIdVendedor"
        Me.colIdVendedor.DataPropertyName = "IdVendedor"
        Me.colIdVendedor.HeaderText = "Vendedor"
        Me.colIdVendedor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLiteralConverteuVenda.Name = "colLiteralConverteuVenda"
        Me.colLiteralConverteuVenda.DataPropertyName = "LiteralConverteuVenda"
        Me.colLiteralConverteuVenda.HeaderText = "Venda"
        Me.colLiteralConverteuVenda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLiteralRecebeNaEntrega.Name = "colLiteralRecebeNaEntrega"
        Me.colLiteralRecebeNaEntrega.DataPropertyName = "LiteralRecebeNaEntrega"
        Me.colLiteralRecebeNaEntrega.HeaderText = "Receber na entrega"
        Me.colLiteralRecebeNaEntrega.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colItemSequencia.Name = "colItemSequencia"
        Me.colItemSequencia.DataPropertyName = "Sequencia"
        Me.colItemSequencia.HeaderText = "Item"
        Me.colItemSequencia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colItemCodigoEan.Name = "colItemCodigoEan"
        Me.colItemCodigoEan.DataPropertyName = "CodigoEan"
        Me.colItemCodigoEan.HeaderText = "Código"
        Me.colItemCodigoEan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colItemNome.Name = "colItemNome"
        Me.colItemNome.DataPropertyName = "Nome"
        Me.colItemNome.HeaderText = "Descrição"
        Me.colItemNome.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colItemQtd.Name = "colItemQtd"
        Me.colItemQtd.DataPropertyName = "Qtd"
        Me.colItemQtd.HeaderText = "Qtd"
        Me.colItemQtd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colItemPreco.Name = "colItemPreco"
        Me.colItemPreco.DataPropertyName = "Preco"
        Me.colItemPreco.HeaderText = "Preço"
        Me.colItemPreco.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colItemPreco.DefaultCellStyle.Format = "N2"
        Me.colItemSubTotal.Name = "colItemSubTotal"
        Me.colItemSubTotal.DataPropertyName = "SubTotal"
        Me.colItemSubTotal.HeaderText = "Subtotal"
        Me.colItemSubTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colItemSubTotal.DefaultCellStyle.Format = "N2"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(898, 648)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblDataDe)
        Me.Controls.Add(Me.textDataDe)
        Me.Controls.Add(Me.lblDataAte)
        Me.Controls.Add(Me.textDataAte)
        Me.Controls.Add(Me.dropStatus)
        Me.Controls.Add(Me.chkExcluidos)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.gdvOrcamentos)
        Me.Controls.Add(Me.lblOrcamento)
        Me.Controls.Add(Me.btNovo)
        Me.Controls.Add(Me.btCliente)
        Me.Controls.Add(Me.lblCliente)
        Me.Controls.Add(Me.lblEntrega)
        Me.Controls.Add(Me.dtEntrega)
        Me.Controls.Add(Me.chkEmiteNFe)
        Me.Controls.Add(Me.chkEmiteNFP)
        Me.Controls.Add(Me.chkReceberNaEntrega)
        Me.Controls.Add(Me.lblObs)
        Me.Controls.Add(Me.textObs)
        Me.Controls.Add(Me.lblProduto)
        Me.Controls.Add(Me.textCodigoProduto)
        Me.Controls.Add(Me.lblQtd)
        Me.Controls.Add(Me.textQtd)
        Me.Controls.Add(Me.btAdicionaProduto)
        Me.Controls.Add(Me.btBuscaProduto)
        Me.Controls.Add(Me.btRemoveProduto)
        Me.Controls.Add(Me.gdvItens)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btGravar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_orcamento_novo_alterar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ORÇAMENTOS"
        CType(Me.gdvOrcamentos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gdvItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDataDe As Label
    Friend WithEvents textDataDe As TextBox
    Friend WithEvents lblDataAte As Label
    Friend WithEvents textDataAte As TextBox
    Friend WithEvents dropStatus As ComboBox
    Friend WithEvents chkExcluidos As CheckBox
    Friend WithEvents btBuscar As Button
    Friend WithEvents btFechar As Button
    Friend WithEvents gdvOrcamentos As DataGridView
    Friend WithEvents lblOrcamento As Label
    Friend WithEvents btNovo As Button
    Friend WithEvents btCliente As Button
    Friend WithEvents lblCliente As Label
    Friend WithEvents lblEntrega As Label
    Friend WithEvents dtEntrega As DateTimePicker
    Friend WithEvents chkEmiteNFe As CheckBox
    Friend WithEvents chkEmiteNFP As CheckBox
    Friend WithEvents chkReceberNaEntrega As CheckBox
    Friend WithEvents lblObs As Label
    Friend WithEvents textObs As TextBox
    Friend WithEvents lblProduto As Label
    Friend WithEvents textCodigoProduto As TextBox
    Friend WithEvents lblQtd As Label
    Friend WithEvents textQtd As TextBox
    Friend WithEvents btAdicionaProduto As Button
    Friend WithEvents btBuscaProduto As Button
    Friend WithEvents btRemoveProduto As Button
    Friend WithEvents gdvItens As DataGridView
    Friend WithEvents lblTotal As Label
    Friend WithEvents btGravar As Button
    Friend WithEvents colAlterar As DataGridViewImageColumn
    Friend WithEvents colConverter As DataGridViewImageColumn
    Friend WithEvents colExcluir As DataGridViewImageColumn
    Friend WithEvents colImprimir As DataGridViewImageColumn
    Friend WithEvents colIdOrcamento As DataGridViewTextBoxColumn
    Friend WithEvents colNomeCliente As DataGridViewTextBoxColumn
    Friend WithEvents colDataEmissao As DataGridViewTextBoxColumn
    Friend WithEvents colDataEntrega As DataGridViewTextBoxColumn
    Friend WithEvents colTotalPedido As DataGridViewTextBoxColumn
    Friend WithEvents colIdVendedor As DataGridViewTextBoxColumn
    Friend WithEvents colLiteralConverteuVenda As DataGridViewTextBoxColumn
    Friend WithEvents colLiteralRecebeNaEntrega As DataGridViewTextBoxColumn
    Friend WithEvents colItemSequencia As DataGridViewTextBoxColumn
    Friend WithEvents colItemCodigoEan As DataGridViewTextBoxColumn
    Friend WithEvents colItemNome As DataGridViewTextBoxColumn
    Friend WithEvents colItemQtd As DataGridViewTextBoxColumn
    Friend WithEvents colItemPreco As DataGridViewTextBoxColumn
    Friend WithEvents colItemSubTotal As DataGridViewTextBoxColumn
End Class
