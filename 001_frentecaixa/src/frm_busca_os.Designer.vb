<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_busca_os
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
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblCountRegistros = New System.Windows.Forms.Label()
        Me.gdvCupons = New System.Windows.Forms.DataGridView()
        Me.IdOs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Documento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalOS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalProdutos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FormaPagamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtdCFesEmitidos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SAT = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Itens = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.lbltTitulo = New System.Windows.Forms.Label()
        Me.dataSelecao = New System.Windows.Forms.MonthCalendar()
        CType(Me.gdvCupons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCountRegistros
        '
        Me.lblCountRegistros.AutoSize = True
        Me.lblCountRegistros.Location = New System.Drawing.Point(773, 102)
        Me.lblCountRegistros.Name = "lblCountRegistros"
        Me.lblCountRegistros.Size = New System.Drawing.Size(89, 13)
        Me.lblCountRegistros.TabIndex = 29
        Me.lblCountRegistros.Text = "lblCountRegistros"
        '
        'gdvCupons
        '
        Me.gdvCupons.AllowUserToAddRows = False
        Me.gdvCupons.AllowUserToDeleteRows = False
        Me.gdvCupons.AllowUserToResizeColumns = False
        Me.gdvCupons.AllowUserToResizeRows = False
        Me.gdvCupons.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvCupons.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdOs, Me.NomeCliente, Me.Documento, Me.Data, Me.TotalOS, Me.TotalProdutos, Me.FormaPagamento, Me.QtdCFesEmitidos, Me.SAT, Me.Itens})
        Me.gdvCupons.EnableHeadersVisualStyles = False
        Me.gdvCupons.Location = New System.Drawing.Point(4, 176)
        Me.gdvCupons.Name = "gdvCupons"
        Me.gdvCupons.RowHeadersVisible = False
        Me.gdvCupons.Size = New System.Drawing.Size(887, 320)
        Me.gdvCupons.TabIndex = 26
        '
        'IdOs
        '
        Me.IdOs.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.IdOs.DataPropertyName = "IdOs"
        Me.IdOs.HeaderText = "N."
        Me.IdOs.Name = "IdOs"
        Me.IdOs.ReadOnly = True
        Me.IdOs.Width = 43
        '
        'NomeCliente
        '
        Me.NomeCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeCliente.DataPropertyName = "NomeCliente"
        Me.NomeCliente.HeaderText = "Cliente"
        Me.NomeCliente.Name = "NomeCliente"
        Me.NomeCliente.ReadOnly = True
        '
        'Documento
        '
        Me.Documento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Documento.DataPropertyName = "Documento"
        Me.Documento.HeaderText = "Documento"
        Me.Documento.Name = "Documento"
        Me.Documento.ReadOnly = True
        Me.Documento.Width = 87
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
        'TotalOS
        '
        Me.TotalOS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.TotalOS.DataPropertyName = "TotalOS"
        DataGridViewCellStyle16.Format = "n2"
        Me.TotalOS.DefaultCellStyle = DataGridViewCellStyle16
        Me.TotalOS.HeaderText = "Total"
        Me.TotalOS.Name = "TotalOS"
        Me.TotalOS.ReadOnly = True
        Me.TotalOS.Width = 56
        '
        'TotalProdutos
        '
        Me.TotalProdutos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.TotalProdutos.DataPropertyName = "TotalProdutos"
        DataGridViewCellStyle17.Format = "n2"
        Me.TotalProdutos.DefaultCellStyle = DataGridViewCellStyle17
        Me.TotalProdutos.HeaderText = "Total Produtos"
        Me.TotalProdutos.Name = "TotalProdutos"
        Me.TotalProdutos.ReadOnly = True
        Me.TotalProdutos.Width = 93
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
        'QtdCFesEmitidos
        '
        Me.QtdCFesEmitidos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.QtdCFesEmitidos.DataPropertyName = "QtdCFesEmitidos"
        Me.QtdCFesEmitidos.HeaderText = "CFes"
        Me.QtdCFesEmitidos.Name = "QtdCFesEmitidos"
        Me.QtdCFesEmitidos.ReadOnly = True
        Me.QtdCFesEmitidos.Width = 56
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
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(736, 52)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(155, 41)
        Me.btFechar.TabIndex = 16
        Me.btFechar.Text = "Fechar (F4)"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'btBuscar
        '
        Me.btBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscar.Image = My.Resources.Resources.buscar
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.Location = New System.Drawing.Point(736, 129)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(155, 41)
        Me.btBuscar.TabIndex = 15
        Me.btBuscar.Text = "Buscar (F5)"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'lbltTitulo
        '
        Me.lbltTitulo.AutoSize = True
        Me.lbltTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltTitulo.Location = New System.Drawing.Point(246, 8)
        Me.lbltTitulo.Name = "lbltTitulo"
        Me.lbltTitulo.Size = New System.Drawing.Size(441, 25)
        Me.lbltTitulo.TabIndex = 19
        Me.lbltTitulo.Text = "Buscar OS para Emitir Cupom Fiscal Consumidor"
        '
        'dataSelecao
        '
        Me.dataSelecao.Location = New System.Drawing.Point(4, 8)
        Me.dataSelecao.MaxSelectionCount = 1
        Me.dataSelecao.Name = "dataSelecao"
        Me.dataSelecao.TabIndex = 24
        '
        'frm_busca_os
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblCountRegistros)
        Me.Controls.Add(Me.gdvCupons)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.lbltTitulo)
        Me.Controls.Add(Me.dataSelecao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_busca_os"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.gdvCupons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCountRegistros As Label
    Friend WithEvents gdvCupons As DataGridView
    Friend WithEvents btFechar As Button
    Friend WithEvents btBuscar As Button
    Friend WithEvents lbltTitulo As Label
    Friend WithEvents dataSelecao As MonthCalendar
    Friend WithEvents IdOs As DataGridViewTextBoxColumn
    Friend WithEvents NomeCliente As DataGridViewTextBoxColumn
    Friend WithEvents Documento As DataGridViewTextBoxColumn
    Friend WithEvents Data As DataGridViewTextBoxColumn
    Friend WithEvents TotalOS As DataGridViewTextBoxColumn
    Friend WithEvents TotalProdutos As DataGridViewTextBoxColumn
    Friend WithEvents FormaPagamento As DataGridViewTextBoxColumn
    Friend WithEvents QtdCFesEmitidos As DataGridViewTextBoxColumn
    Friend WithEvents SAT As DataGridViewButtonColumn
    Friend WithEvents Itens As DataGridViewTextBoxColumn
End Class
