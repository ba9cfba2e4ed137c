<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_encomenda_buscar_para_entrega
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_encomenda_buscar_para_entrega))
        Me.gdvItens = New System.Windows.Forms.DataGridView()
        Me.IdSku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtdEncomenda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtdPaga = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtdSeparada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtdEntregue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdVendedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdEncomenda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdEncomendaProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.textNumeroEncomenda = New System.Windows.Forms.TextBox()
        Me.lblNumerEncomenda = New System.Windows.Forms.Label()
        Me.btConfirmar = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btImprimir = New System.Windows.Forms.Button()
        Me.btHistoricoEntregas = New System.Windows.Forms.Button()
        CType(Me.gdvItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gdvItens
        '
        Me.gdvItens.AllowUserToAddRows = False
        Me.gdvItens.AllowUserToDeleteRows = False
        Me.gdvItens.AllowUserToResizeColumns = False
        Me.gdvItens.AllowUserToResizeRows = False
        Me.gdvItens.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.gdvItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvItens.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdSku, Me.NomeProduto, Me.QtdEncomenda, Me.QtdPaga, Me.QtdSeparada, Me.QtdEntregue, Me.IdVendedor, Me.IdEncomenda, Me.IdEncomendaProduto})
        Me.gdvItens.Location = New System.Drawing.Point(2, 56)
        Me.gdvItens.Name = "gdvItens"
        Me.gdvItens.RowHeadersVisible = False
        Me.gdvItens.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gdvItens.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gdvItens.Size = New System.Drawing.Size(774, 385)
        Me.gdvItens.TabIndex = 3
        '
        'IdSku
        '
        Me.IdSku.DataPropertyName = "IdSku"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.IdSku.DefaultCellStyle = DataGridViewCellStyle1
        Me.IdSku.HeaderText = "SKU"
        Me.IdSku.Name = "IdSku"
        Me.IdSku.ReadOnly = True
        '
        'NomeProduto
        '
        Me.NomeProduto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeProduto.DataPropertyName = "NomeProduto"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NomeProduto.DefaultCellStyle = DataGridViewCellStyle2
        Me.NomeProduto.HeaderText = "NomeProduto"
        Me.NomeProduto.Name = "NomeProduto"
        Me.NomeProduto.ReadOnly = True
        '
        'QtdEncomenda
        '
        Me.QtdEncomenda.DataPropertyName = "QtdEncomenda"
        Me.QtdEncomenda.HeaderText = "Qtd Encomenda"
        Me.QtdEncomenda.Name = "QtdEncomenda"
        Me.QtdEncomenda.ReadOnly = True
        '
        'QtdPaga
        '
        Me.QtdPaga.DataPropertyName = "QtdPaga"
        Me.QtdPaga.HeaderText = "Qtd Paga"
        Me.QtdPaga.Name = "QtdPaga"
        '
        'QtdSeparada
        '
        Me.QtdSeparada.DataPropertyName = "QtdSeparada"
        Me.QtdSeparada.HeaderText = "Qtd Separada"
        Me.QtdSeparada.Name = "QtdSeparada"
        '
        'QtdEntregue
        '
        Me.QtdEntregue.DataPropertyName = "QtdEntregue"
        Me.QtdEntregue.HeaderText = "Qtd Entregue"
        Me.QtdEntregue.Name = "QtdEntregue"
        Me.QtdEntregue.ReadOnly = True
        '
        'IdVendedor
        '
        Me.IdVendedor.DataPropertyName = "IdVendedor"
        Me.IdVendedor.HeaderText = "IdVendedor"
        Me.IdVendedor.Name = "IdVendedor"
        Me.IdVendedor.ReadOnly = True
        Me.IdVendedor.Visible = False
        '
        'IdEncomenda
        '
        Me.IdEncomenda.DataPropertyName = "IdEncomenda"
        Me.IdEncomenda.HeaderText = "IdEncomenda"
        Me.IdEncomenda.Name = "IdEncomenda"
        Me.IdEncomenda.ReadOnly = True
        Me.IdEncomenda.Visible = False
        '
        'IdEncomendaProduto
        '
        Me.IdEncomendaProduto.DataPropertyName = "IdEncomendaProduto"
        Me.IdEncomendaProduto.HeaderText = "IdEncomendaProduto"
        Me.IdEncomendaProduto.Name = "IdEncomendaProduto"
        Me.IdEncomendaProduto.ReadOnly = True
        Me.IdEncomendaProduto.Visible = False
        '
        'btBuscar
        '
        Me.btBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscar.Image = CType(resources.GetObject("btBuscar.Image"), System.Drawing.Image)
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.Location = New System.Drawing.Point(202, 5)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(97, 45)
        Me.btBuscar.TabIndex = 1
        Me.btBuscar.Text = "Buscar"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'textNumeroEncomenda
        '
        Me.textNumeroEncomenda.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroEncomenda.Location = New System.Drawing.Point(59, 5)
        Me.textNumeroEncomenda.Name = "textNumeroEncomenda"
        Me.textNumeroEncomenda.Size = New System.Drawing.Size(127, 45)
        Me.textNumeroEncomenda.TabIndex = 0
        '
        'lblNumerEncomenda
        '
        Me.lblNumerEncomenda.AutoSize = True
        Me.lblNumerEncomenda.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumerEncomenda.Location = New System.Drawing.Point(2, 8)
        Me.lblNumerEncomenda.Name = "lblNumerEncomenda"
        Me.lblNumerEncomenda.Size = New System.Drawing.Size(54, 39)
        Me.lblNumerEncomenda.TabIndex = 3
        Me.lblNumerEncomenda.Text = "Nº"
        '
        'btConfirmar
        '
        Me.btConfirmar.Image = CType(resources.GetObject("btConfirmar.Image"), System.Drawing.Image)
        Me.btConfirmar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btConfirmar.Location = New System.Drawing.Point(586, 5)
        Me.btConfirmar.Name = "btConfirmar"
        Me.btConfirmar.Size = New System.Drawing.Size(190, 45)
        Me.btConfirmar.TabIndex = 2
        Me.btConfirmar.Text = "F5 - CONFIRMAR ENTREGA"
        Me.btConfirmar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btConfirmar.UseVisualStyleBackColor = True
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(2, 440)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(774, 45)
        Me.btFechar.TabIndex = 4
        Me.btFechar.Text = "F4 - Fechar"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btImprimir
        '
        Me.btImprimir.Image = My.Resources.Resources.orcamento_imprime_orcamento
        Me.btImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btImprimir.Location = New System.Drawing.Point(313, 5)
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(92, 44)
        Me.btImprimir.TabIndex = 3
        Me.btImprimir.Text = "Reimprime"
        Me.btImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btImprimir.UseVisualStyleBackColor = True
        '
        'btHistoricoEntregas
        '
        Me.btHistoricoEntregas.Image = My.Resources.Resources.entrega_produtos
        Me.btHistoricoEntregas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btHistoricoEntregas.Location = New System.Drawing.Point(420, 5)
        Me.btHistoricoEntregas.Name = "btHistoricoEntregas"
        Me.btHistoricoEntregas.Size = New System.Drawing.Size(134, 44)
        Me.btHistoricoEntregas.TabIndex = 4
        Me.btHistoricoEntregas.Text = "Histórico Entregas"
        Me.btHistoricoEntregas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btHistoricoEntregas.UseVisualStyleBackColor = True
        '
        'frm_encomenda_buscar_para_entrega
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 486)
        Me.ControlBox = False
        Me.Controls.Add(Me.btHistoricoEntregas)
        Me.Controls.Add(Me.btImprimir)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btConfirmar)
        Me.Controls.Add(Me.lblNumerEncomenda)
        Me.Controls.Add(Me.textNumeroEncomenda)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.gdvItens)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_encomenda_buscar_para_entrega"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buscar Itens de Encomenda para Entrega"
        CType(Me.gdvItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gdvItens As DataGridView
    Friend WithEvents btBuscar As Button
    Friend WithEvents textNumeroEncomenda As TextBox
    Friend WithEvents lblNumerEncomenda As Label
    Friend WithEvents btConfirmar As Button
    Friend WithEvents btFechar As Button
    Friend WithEvents btImprimir As Button
    Friend WithEvents btHistoricoEntregas As Button
    Friend WithEvents IdSku As DataGridViewTextBoxColumn
    Friend WithEvents NomeProduto As DataGridViewTextBoxColumn
    Friend WithEvents QtdEncomenda As DataGridViewTextBoxColumn
    Friend WithEvents QtdPaga As DataGridViewTextBoxColumn
    Friend WithEvents QtdSeparada As DataGridViewTextBoxColumn
    Friend WithEvents QtdEntregue As DataGridViewTextBoxColumn
    Friend WithEvents IdVendedor As DataGridViewTextBoxColumn
    Friend WithEvents IdEncomenda As DataGridViewTextBoxColumn
    Friend WithEvents IdEncomendaProduto As DataGridViewTextBoxColumn
End Class
