<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_consulta_produtos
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTTBuscaProdutos = New System.Windows.Forms.Label()
        Me.textNomeProduto = New System.Windows.Forms.TextBox()
        Me.gdvProdutos = New System.Windows.Forms.DataGridView()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.lblTTBuscaProdutosResultadoBusca = New System.Windows.Forms.Label()
        Me.btPaginaAnterior = New System.Windows.Forms.Button()
        Me.btPaginaProxima = New System.Windows.Forms.Button()
        Me.lblInfoPaginacao = New System.Windows.Forms.Label()
        Me.btPaginaFIM = New System.Windows.Forms.Button()
        Me.btPaginaInicio = New System.Windows.Forms.Button()
        Me.textPaginaIR = New System.Windows.Forms.TextBox()
        Me.lblTTPaginaIR = New System.Windows.Forms.Label()
        Me.lblTTPaginaI2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CodigoBarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Marca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrecoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtdEstoqueFilial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UndProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CodigoProdutoRetaguarda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.gdvProdutos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTTBuscaProdutos
        '
        Me.lblTTBuscaProdutos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTTBuscaProdutos.AutoSize = True
        Me.lblTTBuscaProdutos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTTBuscaProdutos.Location = New System.Drawing.Point(132, 5)
        Me.lblTTBuscaProdutos.Name = "lblTTBuscaProdutos"
        Me.lblTTBuscaProdutos.Size = New System.Drawing.Size(429, 20)
        Me.lblTTBuscaProdutos.TabIndex = 0
        Me.lblTTBuscaProdutos.Text = "Digite parte do NOME ou parte do CÓDIGO DO PRODUTO"
        '
        'textNomeProduto
        '
        Me.textNomeProduto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textNomeProduto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNomeProduto.Location = New System.Drawing.Point(5, 53)
        Me.textNomeProduto.Name = "textNomeProduto"
        Me.textNomeProduto.Size = New System.Drawing.Size(693, 35)
        Me.textNomeProduto.TabIndex = 1
        '
        'gdvProdutos
        '
        Me.gdvProdutos.AllowUserToAddRows = False
        Me.gdvProdutos.AllowUserToDeleteRows = False
        Me.gdvProdutos.AllowUserToResizeColumns = False
        Me.gdvProdutos.AllowUserToResizeRows = False
        Me.gdvProdutos.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.gdvProdutos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvProdutos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CodigoBarras, Me.NomeProduto, Me.Marca, Me.PrecoProduto, Me.QtdEstoqueFilial, Me.UndProduto, Me.CodigoProdutoRetaguarda})
        Me.gdvProdutos.EnableHeadersVisualStyles = False
        Me.gdvProdutos.Location = New System.Drawing.Point(6, 91)
        Me.gdvProdutos.MultiSelect = False
        Me.gdvProdutos.Name = "gdvProdutos"
        Me.gdvProdutos.RowHeadersVisible = False
        Me.gdvProdutos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvProdutos.Size = New System.Drawing.Size(692, 296)
        Me.gdvProdutos.TabIndex = 2
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(450, 390)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(249, 41)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "F4  ou ESC - FECHAR"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'lblTTBuscaProdutosResultadoBusca
        '
        Me.lblTTBuscaProdutosResultadoBusca.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTTBuscaProdutosResultadoBusca.Location = New System.Drawing.Point(216, 29)
        Me.lblTTBuscaProdutosResultadoBusca.Name = "lblTTBuscaProdutosResultadoBusca"
        Me.lblTTBuscaProdutosResultadoBusca.Size = New System.Drawing.Size(269, 20)
        Me.lblTTBuscaProdutosResultadoBusca.TabIndex = 4
        Me.lblTTBuscaProdutosResultadoBusca.Text = "lblTTBuscaProdutosResultadoBusca"
        Me.lblTTBuscaProdutosResultadoBusca.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btPaginaAnterior
        '
        Me.btPaginaAnterior.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPaginaAnterior.Location = New System.Drawing.Point(51, 390)
        Me.btPaginaAnterior.Name = "btPaginaAnterior"
        Me.btPaginaAnterior.Size = New System.Drawing.Size(25, 41)
        Me.btPaginaAnterior.TabIndex = 5
        Me.btPaginaAnterior.Text = "<"
        Me.btPaginaAnterior.UseVisualStyleBackColor = True
        '
        'btPaginaProxima
        '
        Me.btPaginaProxima.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPaginaProxima.Location = New System.Drawing.Point(85, 390)
        Me.btPaginaProxima.Name = "btPaginaProxima"
        Me.btPaginaProxima.Size = New System.Drawing.Size(25, 41)
        Me.btPaginaProxima.TabIndex = 6
        Me.btPaginaProxima.Text = ">"
        Me.btPaginaProxima.UseVisualStyleBackColor = True
        '
        'lblInfoPaginacao
        '
        Me.lblInfoPaginacao.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoPaginacao.AutoSize = True
        Me.lblInfoPaginacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoPaginacao.Location = New System.Drawing.Point(19, 2)
        Me.lblInfoPaginacao.Name = "lblInfoPaginacao"
        Me.lblInfoPaginacao.Size = New System.Drawing.Size(52, 20)
        Me.lblInfoPaginacao.TabIndex = 7
        Me.lblInfoPaginacao.Text = "lblPag"
        Me.lblInfoPaginacao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btPaginaFIM
        '
        Me.btPaginaFIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPaginaFIM.Location = New System.Drawing.Point(116, 390)
        Me.btPaginaFIM.Name = "btPaginaFIM"
        Me.btPaginaFIM.Size = New System.Drawing.Size(41, 41)
        Me.btPaginaFIM.TabIndex = 8
        Me.btPaginaFIM.Text = ">|"
        Me.btPaginaFIM.UseVisualStyleBackColor = True
        '
        'btPaginaInicio
        '
        Me.btPaginaInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPaginaInicio.Location = New System.Drawing.Point(5, 390)
        Me.btPaginaInicio.Name = "btPaginaInicio"
        Me.btPaginaInicio.Size = New System.Drawing.Size(41, 41)
        Me.btPaginaInicio.TabIndex = 9
        Me.btPaginaInicio.Text = "|<"
        Me.btPaginaInicio.UseVisualStyleBackColor = True
        '
        'textPaginaIR
        '
        Me.textPaginaIR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textPaginaIR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textPaginaIR.Location = New System.Drawing.Point(331, 403)
        Me.textPaginaIR.Name = "textPaginaIR"
        Me.textPaginaIR.Size = New System.Drawing.Size(33, 26)
        Me.textPaginaIR.TabIndex = 10
        '
        'lblTTPaginaIR
        '
        Me.lblTTPaginaIR.AutoSize = True
        Me.lblTTPaginaIR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTTPaginaIR.Location = New System.Drawing.Point(327, 390)
        Me.lblTTPaginaIR.Name = "lblTTPaginaIR"
        Me.lblTTPaginaIR.Size = New System.Drawing.Size(40, 13)
        Me.lblTTPaginaIR.TabIndex = 11
        Me.lblTTPaginaIR.Text = "Ir para:"
        '
        'lblTTPaginaI2
        '
        Me.lblTTPaginaI2.AutoSize = True
        Me.lblTTPaginaI2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTTPaginaI2.Location = New System.Drawing.Point(261, 390)
        Me.lblTTPaginaI2.Name = "lblTTPaginaI2"
        Me.lblTTPaginaI2.Size = New System.Drawing.Size(43, 13)
        Me.lblTTPaginaI2.TabIndex = 12
        Me.lblTTPaginaI2.Text = "Página:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblInfoPaginacao)
        Me.Panel1.Location = New System.Drawing.Point(239, 405)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(90, 25)
        Me.Panel1.TabIndex = 13
        '
        'CodigoBarras
        '
        Me.CodigoBarras.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.CodigoBarras.DataPropertyName = "CodigoBarras"
        Me.CodigoBarras.FillWeight = 152.2843!
        Me.CodigoBarras.HeaderText = "Codigo Barras"
        Me.CodigoBarras.Name = "CodigoBarras"
        Me.CodigoBarras.ReadOnly = True
        Me.CodigoBarras.Width = 98
        '
        'NomeProduto
        '
        Me.NomeProduto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeProduto.DataPropertyName = "NomeProduto"
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NomeProduto.DefaultCellStyle = DataGridViewCellStyle2
        Me.NomeProduto.FillWeight = 73.85786!
        Me.NomeProduto.HeaderText = "Nome Produto"
        Me.NomeProduto.Name = "NomeProduto"
        Me.NomeProduto.ReadOnly = True
        '
        'Marca
        '
        Me.Marca.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Marca.DataPropertyName = "Marca"
        Me.Marca.HeaderText = "Marca"
        Me.Marca.Name = "Marca"
        Me.Marca.ReadOnly = True
        Me.Marca.Width = 62
        '
        'PrecoProduto
        '
        Me.PrecoProduto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.PrecoProduto.DataPropertyName = "PrecoProduto"
        Me.PrecoProduto.FillWeight = 73.85786!
        Me.PrecoProduto.HeaderText = "Preco"
        Me.PrecoProduto.Name = "PrecoProduto"
        Me.PrecoProduto.ReadOnly = True
        Me.PrecoProduto.Width = 60
        '
        'QtdEstoqueFilial
        '
        Me.QtdEstoqueFilial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.QtdEstoqueFilial.DataPropertyName = "QtdEstoqueFilial"
        Me.QtdEstoqueFilial.HeaderText = "Estoque"
        Me.QtdEstoqueFilial.Name = "QtdEstoqueFilial"
        Me.QtdEstoqueFilial.ReadOnly = True
        Me.QtdEstoqueFilial.Width = 71
        '
        'UndProduto
        '
        Me.UndProduto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.UndProduto.DataPropertyName = "UndProduto"
        Me.UndProduto.HeaderText = "UN"
        Me.UndProduto.Name = "UndProduto"
        Me.UndProduto.ReadOnly = True
        Me.UndProduto.Width = 48
        '
        'CodigoProdutoRetaguarda
        '
        Me.CodigoProdutoRetaguarda.DataPropertyName = "CodigoProdutoRetaguarda"
        Me.CodigoProdutoRetaguarda.HeaderText = "CodigoProdutoRetaguarda"
        Me.CodigoProdutoRetaguarda.Name = "CodigoProdutoRetaguarda"
        Me.CodigoProdutoRetaguarda.ReadOnly = True
        Me.CodigoProdutoRetaguarda.Visible = False
        '
        'frm_consulta_produtos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 435)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTTPaginaI2)
        Me.Controls.Add(Me.lblTTPaginaIR)
        Me.Controls.Add(Me.textPaginaIR)
        Me.Controls.Add(Me.btPaginaInicio)
        Me.Controls.Add(Me.btPaginaFIM)
        Me.Controls.Add(Me.btPaginaProxima)
        Me.Controls.Add(Me.btPaginaAnterior)
        Me.Controls.Add(Me.lblTTBuscaProdutosResultadoBusca)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.gdvProdutos)
        Me.Controls.Add(Me.textNomeProduto)
        Me.Controls.Add(Me.lblTTBuscaProdutos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_consulta_produtos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta Produtos"
        CType(Me.gdvProdutos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTTBuscaProdutos As System.Windows.Forms.Label
    Friend WithEvents textNomeProduto As System.Windows.Forms.TextBox
    Friend WithEvents gdvProdutos As System.Windows.Forms.DataGridView
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents lblTTBuscaProdutosResultadoBusca As Windows.Forms.Label
    Friend WithEvents btPaginaAnterior As Windows.Forms.Button
    Friend WithEvents btPaginaProxima As Windows.Forms.Button
    Friend WithEvents lblInfoPaginacao As Windows.Forms.Label
    Friend WithEvents btPaginaFIM As Windows.Forms.Button
    Friend WithEvents btPaginaInicio As Windows.Forms.Button
    Friend WithEvents textPaginaIR As Windows.Forms.TextBox
    Friend WithEvents lblTTPaginaIR As Windows.Forms.Label
    Friend WithEvents lblTTPaginaI2 As Windows.Forms.Label
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents CodigoBarras As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeProduto As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Marca As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecoProduto As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtdEstoqueFilial As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UndProduto As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoProdutoRetaguarda As Windows.Forms.DataGridViewTextBoxColumn
End Class
