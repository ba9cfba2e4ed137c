<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_clientes_entrega_busca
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
        Me.gdvClientes = New System.Windows.Forms.DataGridView()
        Me.Remover = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.IdCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Telefone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nome = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Endereco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Numero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bairro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Obs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.textNomeBuscar = New System.Windows.Forms.TextBox()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.btBuscar = New System.Windows.Forms.Button()
        CType(Me.gdvClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gdvClientes
        '
        Me.gdvClientes.AllowUserToAddRows = False
        Me.gdvClientes.AllowUserToDeleteRows = False
        Me.gdvClientes.AllowUserToOrderColumns = True
        Me.gdvClientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvClientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Remover, Me.IdCliente, Me.Telefone, Me.Nome, Me.Endereco, Me.Numero, Me.Bairro, Me.Cidade, Me.UF, Me.Obs})
        Me.gdvClientes.Location = New System.Drawing.Point(12, 94)
        Me.gdvClientes.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gdvClientes.Name = "gdvClientes"
        Me.gdvClientes.RowHeadersVisible = False
        Me.gdvClientes.RowHeadersWidth = 62
        Me.gdvClientes.Size = New System.Drawing.Size(1102, 488)
        Me.gdvClientes.TabIndex = 3
        '
        'Remover
        '
        Me.Remover.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Remover.HeaderText = ""
        Me.Remover.MinimumWidth = 8
        Me.Remover.Name = "Remover"
        Me.Remover.Text = "Remover"
        Me.Remover.ToolTipText = "Remover"
        Me.Remover.UseColumnTextForButtonValue = True
        Me.Remover.Width = 8
        '
        'IdCliente
        '
        Me.IdCliente.DataPropertyName = "IdCliente"
        Me.IdCliente.HeaderText = "Código"
        Me.IdCliente.MinimumWidth = 8
        Me.IdCliente.Name = "IdCliente"
        Me.IdCliente.ReadOnly = True
        Me.IdCliente.Width = 150
        '
        'Telefone
        '
        Me.Telefone.DataPropertyName = "Telefone"
        Me.Telefone.HeaderText = "Telefone"
        Me.Telefone.MinimumWidth = 8
        Me.Telefone.Name = "Telefone"
        Me.Telefone.ReadOnly = True
        Me.Telefone.Width = 150
        '
        'Nome
        '
        Me.Nome.DataPropertyName = "Nome"
        Me.Nome.HeaderText = "Nome"
        Me.Nome.MinimumWidth = 8
        Me.Nome.Name = "Nome"
        Me.Nome.ReadOnly = True
        Me.Nome.Width = 150
        '
        'Endereco
        '
        Me.Endereco.DataPropertyName = "Endereco"
        Me.Endereco.HeaderText = "Endereco"
        Me.Endereco.MinimumWidth = 8
        Me.Endereco.Name = "Endereco"
        Me.Endereco.ReadOnly = True
        Me.Endereco.Width = 150
        '
        'Numero
        '
        Me.Numero.DataPropertyName = "Numero"
        Me.Numero.HeaderText = "Numero"
        Me.Numero.MinimumWidth = 8
        Me.Numero.Name = "Numero"
        Me.Numero.ReadOnly = True
        Me.Numero.Width = 150
        '
        'Bairro
        '
        Me.Bairro.DataPropertyName = "Bairro"
        Me.Bairro.HeaderText = "Bairro"
        Me.Bairro.MinimumWidth = 8
        Me.Bairro.Name = "Bairro"
        Me.Bairro.ReadOnly = True
        Me.Bairro.Width = 150
        '
        'Cidade
        '
        Me.Cidade.DataPropertyName = "Cidade"
        Me.Cidade.HeaderText = "Cidade"
        Me.Cidade.MinimumWidth = 8
        Me.Cidade.Name = "Cidade"
        Me.Cidade.ReadOnly = True
        Me.Cidade.Width = 150
        '
        'UF
        '
        Me.UF.DataPropertyName = "UF"
        Me.UF.HeaderText = "UF"
        Me.UF.MinimumWidth = 8
        Me.UF.Name = "UF"
        Me.UF.ReadOnly = True
        Me.UF.Width = 150
        '
        'Obs
        '
        Me.Obs.DataPropertyName = "Obs"
        Me.Obs.HeaderText = "Obs"
        Me.Obs.MinimumWidth = 8
        Me.Obs.Name = "Obs"
        Me.Obs.ReadOnly = True
        Me.Obs.Width = 150
        '
        'textNomeBuscar
        '
        Me.textNomeBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNomeBuscar.Location = New System.Drawing.Point(374, 20)
        Me.textNomeBuscar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textNomeBuscar.Name = "textNomeBuscar"
        Me.textNomeBuscar.Size = New System.Drawing.Size(354, 53)
        Me.textNomeBuscar.TabIndex = 0
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.Location = New System.Drawing.Point(930, 18)
        Me.btFechar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(184, 60)
        Me.btFechar.TabIndex = 2
        Me.btFechar.Text = "FECHAR - F4"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(10, 31)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(346, 29)
        Me.lblTitulo.TabIndex = 4
        Me.lblTitulo.Text = "Nome, telefone ou endereço"
        '
        'btBuscar
        '
        Me.btBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscar.Image = My.Resources.Resources.buscar
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.Location = New System.Drawing.Point(738, 18)
        Me.btBuscar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(184, 60)
        Me.btBuscar.TabIndex = 1
        Me.btBuscar.Text = "BUSCAR - F5"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'frm_clientes_entrega_busca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1130, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.textNomeBuscar)
        Me.Controls.Add(Me.gdvClientes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frm_clientes_entrega_busca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CADASTRO DE CLIENTES PARA ENTREGA"
        CType(Me.gdvClientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gdvClientes As DataGridView
    Friend WithEvents textNomeBuscar As TextBox
    Friend WithEvents btFechar As Button
    Friend WithEvents lblTitulo As Label
    Friend WithEvents btBuscar As Button
    Friend WithEvents Remover As DataGridViewButtonColumn
    Friend WithEvents IdCliente As DataGridViewTextBoxColumn
    Friend WithEvents Telefone As DataGridViewTextBoxColumn
    Friend WithEvents Nome As DataGridViewTextBoxColumn
    Friend WithEvents Endereco As DataGridViewTextBoxColumn
    Friend WithEvents Numero As DataGridViewTextBoxColumn
    Friend WithEvents Bairro As DataGridViewTextBoxColumn
    Friend WithEvents Cidade As DataGridViewTextBoxColumn
    Friend WithEvents UF As DataGridViewTextBoxColumn
    Friend WithEvents Obs As DataGridViewTextBoxColumn
End Class
