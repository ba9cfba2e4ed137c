<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_busca_pedidos_erp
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
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCountRegistros = New System.Windows.Forms.Label()
        Me.gdvPedidos = New System.Windows.Forms.DataGridView()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.lbltTitulo = New System.Windows.Forms.Label()
        Me.dataSelecao = New System.Windows.Forms.MonthCalendar()
        Me.IdPedidoFilial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DocumentoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FormaPagamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtdCFEsEmitidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SAT = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Itens = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblNumeroPedido = New System.Windows.Forms.Label()
        Me.textNumeroPedido = New System.Windows.Forms.TextBox()
        CType(Me.gdvPedidos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCountRegistros
        '
        Me.lblCountRegistros.AutoSize = True
        Me.lblCountRegistros.Location = New System.Drawing.Point(736, 100)
        Me.lblCountRegistros.Name = "lblCountRegistros"
        Me.lblCountRegistros.Size = New System.Drawing.Size(89, 13)
        Me.lblCountRegistros.TabIndex = 35
        Me.lblCountRegistros.Text = "lblCountRegistros"
        '
        'gdvPedidos
        '
        Me.gdvPedidos.AllowUserToAddRows = False
        Me.gdvPedidos.AllowUserToDeleteRows = False
        Me.gdvPedidos.AllowUserToResizeColumns = False
        Me.gdvPedidos.AllowUserToResizeRows = False
        Me.gdvPedidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvPedidos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdPedidoFilial, Me.DocumentoCliente, Me.Cliente, Me.Data, Me.TotalPedido, Me.FormaPagamento, Me.QtdCFEsEmitidos, Me.SAT, Me.Itens, Me.IdPedido})
        Me.gdvPedidos.EnableHeadersVisualStyles = False
        Me.gdvPedidos.Location = New System.Drawing.Point(3, 175)
        Me.gdvPedidos.Name = "gdvPedidos"
        Me.gdvPedidos.RowHeadersVisible = False
        Me.gdvPedidos.Size = New System.Drawing.Size(851, 320)
        Me.gdvPedidos.TabIndex = 34
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(699, 50)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(155, 41)
        Me.btFechar.TabIndex = 31
        Me.btFechar.Text = "Fechar (F4)"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btBuscar
        '
        Me.btBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscar.Image = My.Resources.Resources.buscar
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.Location = New System.Drawing.Point(699, 127)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(155, 41)
        Me.btBuscar.TabIndex = 30
        Me.btBuscar.Text = "Buscar (F5)"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'lbltTitulo
        '
        Me.lbltTitulo.AutoSize = True
        Me.lbltTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltTitulo.Location = New System.Drawing.Point(234, 7)
        Me.lbltTitulo.Name = "lbltTitulo"
        Me.lbltTitulo.Size = New System.Drawing.Size(403, 20)
        Me.lbltTitulo.TabIndex = 32
        Me.lbltTitulo.Text = "Buscar PEDIDOS para Enviar CFE / SAT FISCAL"
        '
        'dataSelecao
        '
        Me.dataSelecao.Location = New System.Drawing.Point(3, 7)
        Me.dataSelecao.MaxSelectionCount = 1
        Me.dataSelecao.Name = "dataSelecao"
        Me.dataSelecao.TabIndex = 33
        '
        'IdPedidoFilial
        '
        Me.IdPedidoFilial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.IdPedidoFilial.DataPropertyName = "IdPedidoFilial"
        Me.IdPedidoFilial.HeaderText = "N. Pedido"
        Me.IdPedidoFilial.Name = "IdPedidoFilial"
        Me.IdPedidoFilial.ReadOnly = True
        Me.IdPedidoFilial.Width = 79
        '
        'DocumentoCliente
        '
        Me.DocumentoCliente.DataPropertyName = "DocumentoCliente"
        Me.DocumentoCliente.HeaderText = "Doc Cliente"
        Me.DocumentoCliente.Name = "DocumentoCliente"
        Me.DocumentoCliente.ReadOnly = True
        '
        'Cliente
        '
        Me.Cliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Cliente.DataPropertyName = "NomeCliente"
        Me.Cliente.HeaderText = "Cliente"
        Me.Cliente.Name = "Cliente"
        Me.Cliente.ReadOnly = True
        '
        'Data
        '
        Me.Data.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Data.DataPropertyName = "Data"
        Me.Data.HeaderText = "Data"
        Me.Data.Name = "Data"
        Me.Data.ReadOnly = True
        Me.Data.Width = 55
        '
        'TotalPedido
        '
        Me.TotalPedido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.TotalPedido.DataPropertyName = "TotalPedido"
        Me.TotalPedido.HeaderText = "Total"
        Me.TotalPedido.Name = "TotalPedido"
        Me.TotalPedido.ReadOnly = True
        Me.TotalPedido.Width = 56
        '
        'FormaPagamento
        '
        Me.FormaPagamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.FormaPagamento.DataPropertyName = "FormaPagamento"
        Me.FormaPagamento.HeaderText = "Forma de Pagto"
        Me.FormaPagamento.Name = "FormaPagamento"
        Me.FormaPagamento.ReadOnly = True
        Me.FormaPagamento.Width = 98
        '
        'QtdCFEsEmitidos
        '
        Me.QtdCFEsEmitidos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.QtdCFEsEmitidos.DataPropertyName = "QtdCFEsEmitidos"
        Me.QtdCFEsEmitidos.HeaderText = "CFEs Emitidos"
        Me.QtdCFEsEmitidos.Name = "QtdCFEsEmitidos"
        Me.QtdCFEsEmitidos.ReadOnly = True
        Me.QtdCFEsEmitidos.Width = 91
        '
        'SAT
        '
        Me.SAT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.SAT.HeaderText = "EMITE CUPOM"
        Me.SAT.Name = "SAT"
        Me.SAT.Text = "Emitir"
        Me.SAT.UseColumnTextForButtonValue = True
        Me.SAT.Width = 79
        '
        'Itens
        '
        Me.Itens.DataPropertyName = "Itens"
        Me.Itens.HeaderText = "Itens"
        Me.Itens.Name = "Itens"
        Me.Itens.ReadOnly = True
        Me.Itens.Visible = False
        '
        'IdPedido
        '
        Me.IdPedido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.IdPedido.DataPropertyName = "IdPedido"
        Me.IdPedido.HeaderText = "IdPedido"
        Me.IdPedido.Name = "IdPedido"
        Me.IdPedido.ReadOnly = True
        Me.IdPedido.Visible = False
        '
        'lblNumeroPedido
        '
        Me.lblNumeroPedido.AutoSize = True
        Me.lblNumeroPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroPedido.Location = New System.Drawing.Point(233, 53)
        Me.lblNumeroPedido.Name = "lblNumeroPedido"
        Me.lblNumeroPedido.Size = New System.Drawing.Size(99, 25)
        Me.lblNumeroPedido.TabIndex = 36
        Me.lblNumeroPedido.Text = "Nº Pedido"
        '
        'textNumeroPedido
        '
        Me.textNumeroPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroPedido.Location = New System.Drawing.Point(348, 50)
        Me.textNumeroPedido.Name = "textNumeroPedido"
        Me.textNumeroPedido.Size = New System.Drawing.Size(100, 30)
        Me.textNumeroPedido.TabIndex = 37
        '
        'frm_busca_pedidos_erp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(857, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.textNumeroPedido)
        Me.Controls.Add(Me.lblNumeroPedido)
        Me.Controls.Add(Me.lblCountRegistros)
        Me.Controls.Add(Me.gdvPedidos)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.lbltTitulo)
        Me.Controls.Add(Me.dataSelecao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_busca_pedidos_erp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.gdvPedidos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCountRegistros As Label
    Friend WithEvents gdvPedidos As DataGridView
    Friend WithEvents btFechar As Button
    Friend WithEvents btBuscar As Button
    Friend WithEvents lbltTitulo As Label
    Friend WithEvents dataSelecao As MonthCalendar
    Friend WithEvents IdPedidoFilial As DataGridViewTextBoxColumn
    Friend WithEvents DocumentoCliente As DataGridViewTextBoxColumn
    Friend WithEvents Cliente As DataGridViewTextBoxColumn
    Friend WithEvents Data As DataGridViewTextBoxColumn
    Friend WithEvents TotalPedido As DataGridViewTextBoxColumn
    Friend WithEvents FormaPagamento As DataGridViewTextBoxColumn
    Friend WithEvents QtdCFEsEmitidos As DataGridViewTextBoxColumn
    Friend WithEvents SAT As DataGridViewButtonColumn
    Friend WithEvents Itens As DataGridViewTextBoxColumn
    Friend WithEvents IdPedido As DataGridViewTextBoxColumn
    Friend WithEvents lblNumeroPedido As Label
    Friend WithEvents textNumeroPedido As TextBox
End Class
