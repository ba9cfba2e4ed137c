<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_encomenda_historico_entrega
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
        Me.gdvItens = New System.Windows.Forms.DataGridView()
        Me.IdControleEntrega = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Selecionar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Qtd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SKU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NomeProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btImprimir = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.gdvItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gdvItens
        '
        Me.gdvItens.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.gdvItens.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvItens.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdControleEntrega, Me.Selecionar, Me.Qtd, Me.SKU, Me.NomeProduto, Me.Data})
        Me.gdvItens.Location = New System.Drawing.Point(7, 40)
        Me.gdvItens.Name = "gdvItens"
        Me.gdvItens.RowHeadersVisible = False
        Me.gdvItens.Size = New System.Drawing.Size(599, 226)
        Me.gdvItens.TabIndex = 0
        '
        'IdControleEntrega
        '
        Me.IdControleEntrega.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.IdControleEntrega.DataPropertyName = "IdControleEntrega"
        Me.IdControleEntrega.HeaderText = "Controle"
        Me.IdControleEntrega.Name = "IdControleEntrega"
        Me.IdControleEntrega.ReadOnly = True
        Me.IdControleEntrega.Width = 71
        '
        'Selecionar
        '
        Me.Selecionar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Selecionar.HeaderText = ""
        Me.Selecionar.Name = "Selecionar"
        Me.Selecionar.TrueValue = "Selecionar"
        Me.Selecionar.Width = 21
        '
        'Qtd
        '
        Me.Qtd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Qtd.DataPropertyName = "Qtd"
        Me.Qtd.HeaderText = "Qtd"
        Me.Qtd.Name = "Qtd"
        Me.Qtd.ReadOnly = True
        Me.Qtd.Width = 49
        '
        'SKU
        '
        Me.SKU.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.SKU.DataPropertyName = "IdProduto"
        Me.SKU.HeaderText = "SKU"
        Me.SKU.Name = "SKU"
        Me.SKU.ReadOnly = True
        Me.SKU.Width = 54
        '
        'NomeProduto
        '
        Me.NomeProduto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NomeProduto.DataPropertyName = "NomeProduto"
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NomeProduto.DefaultCellStyle = DataGridViewCellStyle2
        Me.NomeProduto.HeaderText = "Nome"
        Me.NomeProduto.Name = "NomeProduto"
        Me.NomeProduto.ReadOnly = True
        '
        'Data
        '
        Me.Data.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Data.DataPropertyName = "DataRegistroBD"
        Me.Data.HeaderText = "Data"
        Me.Data.Name = "Data"
        Me.Data.ReadOnly = True
        Me.Data.Width = 55
        '
        'btImprimir
        '
        Me.btImprimir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btImprimir.Image = My.Resources.Resources.orcamento_imprime_orcamento
        Me.btImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btImprimir.Location = New System.Drawing.Point(7, 272)
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(180, 42)
        Me.btImprimir.TabIndex = 2
        Me.btImprimir.Text = "F5 - IMPRIMIR"
        Me.btImprimir.UseVisualStyleBackColor = True
        '
        'btFechar
        '
        Me.btFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(426, 272)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(180, 42)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "F4 - FECHAR"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(135, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(332, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Histórico de Entrega de Itens da Encomenda"
        '
        'frm_encomenda_historico_entrega
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 318)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btImprimir)
        Me.Controls.Add(Me.gdvItens)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frm_encomenda_historico_entrega"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_encomenda_historico_entrega"
        CType(Me.gdvItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gdvItens As DataGridView
    Friend WithEvents btImprimir As Button
    Friend WithEvents btFechar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents IdControleEntrega As DataGridViewTextBoxColumn
    Friend WithEvents Selecionar As DataGridViewCheckBoxColumn
    Friend WithEvents Qtd As DataGridViewTextBoxColumn
    Friend WithEvents SKU As DataGridViewTextBoxColumn
    Friend WithEvents NomeProduto As DataGridViewTextBoxColumn
    Friend WithEvents Data As DataGridViewTextBoxColumn
End Class
