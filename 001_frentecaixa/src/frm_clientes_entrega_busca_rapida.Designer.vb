<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_clientes_entrega_busca_rapida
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        btBuscar = New Button()
        gdvClientes = New DataGridView()
        textNome = New TextBox()
        Label1 = New Label()
        btFechar = New Button()
        Selecionar = New DataGridViewButtonColumn()
        IdCliente = New DataGridViewTextBoxColumn()
        Nome = New DataGridViewTextBoxColumn()
        Documento = New DataGridViewTextBoxColumn()
        Telefone = New DataGridViewTextBoxColumn()
        Endereco = New DataGridViewTextBoxColumn()
        CType(gdvClientes, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' btBuscar
        ' 
        btBuscar.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        btBuscar.Image = My.Resources.Resources.buscar
        btBuscar.Location = New Point(409, 37)
        btBuscar.Name = "btBuscar"
        btBuscar.Size = New Size(74, 39)
        btBuscar.TabIndex = 1
        btBuscar.Text = "F5"
        btBuscar.TextAlign = ContentAlignment.MiddleRight
        btBuscar.UseVisualStyleBackColor = True
        ' 
        ' gdvClientes
        ' 
        gdvClientes.AllowUserToAddRows = False
        gdvClientes.AllowUserToDeleteRows = False
        gdvClientes.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        gdvClientes.Columns.AddRange(New DataGridViewColumn() {Selecionar, IdCliente, Nome, Documento, Telefone, Endereco})
        gdvClientes.Location = New Point(3, 85)
        gdvClientes.Name = "gdvClientes"
        gdvClientes.RowHeadersVisible = False
        gdvClientes.Size = New Size(553, 201)
        gdvClientes.TabIndex = 3
        ' 
        ' textNome
        ' 
        textNome.Font = New Drawing.Font("Microsoft Sans Serif", 20F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        textNome.Location = New Point(3, 38)
        textNome.Name = "textNome"
        textNome.Size = New Size(400, 38)
        textNome.TabIndex = 0
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Drawing.Font("Microsoft Sans Serif", 19F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(-2, 4)
        Label1.Name = "Label1"
        Label1.Size = New Size(402, 30)
        Label1.TabIndex = 3
        Label1.Text = "Nome, fone, endereço, cpf ou cnpj"
        ' 
        ' btFechar
        ' 
        btFechar.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        btFechar.Image = My.Resources.Resources.close
        btFechar.ImageAlign = ContentAlignment.MiddleLeft
        btFechar.Location = New Point(489, 37)
        btFechar.Name = "btFechar"
        btFechar.Size = New Size(67, 39)
        btFechar.TabIndex = 2
        btFechar.Text = "F4"
        btFechar.TextAlign = ContentAlignment.MiddleRight
        btFechar.UseVisualStyleBackColor = True
        ' 
        ' Selecionar
        ' 
        Selecionar.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Selecionar.HeaderText = "Selecionar"
        Selecionar.Name = "Selecionar"
        Selecionar.Text = "Selecionar"
        Selecionar.ToolTipText = "Selecionar"
        Selecionar.UseColumnTextForButtonValue = True
        Selecionar.Width = 63
        ' 
        ' IdCliente
        ' 
        IdCliente.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        IdCliente.DataPropertyName = "IdCliente"
        IdCliente.HeaderText = "Código"
        IdCliente.Name = "IdCliente"
        IdCliente.ReadOnly = True
        ' 
        ' Nome
        ' 
        Nome.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Nome.DataPropertyName = "Nome"
        Nome.HeaderText = "Nome"
        Nome.Name = "Nome"
        Nome.ReadOnly = True
        ' 
        ' Documento
        ' 
        Documento.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Documento.DataPropertyName = "Documento"
        Documento.HeaderText = "Documento"
        Documento.Name = "Documento"
        Documento.ReadOnly = True
        Documento.Width = 87
        ' 
        ' Telefone
        ' 
        Telefone.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Telefone.DataPropertyName = "Telefone"
        Telefone.HeaderText = "Telefone"
        Telefone.Name = "Telefone"
        Telefone.ReadOnly = True
        Telefone.Width = 74
        ' 
        ' Endereco
        ' 
        Endereco.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Endereco.DataPropertyName = "Endereco"
        Endereco.HeaderText = "Endereço"
        Endereco.Name = "Endereco"
        Endereco.ReadOnly = True
        ' 
        ' frm_clientes_entrega_busca_rapida
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(559, 290)
        ControlBox = False
        Controls.Add(btFechar)
        Controls.Add(Label1)
        Controls.Add(textNome)
        Controls.Add(gdvClientes)
        Controls.Add(btBuscar)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        KeyPreview = True
        Name = "frm_clientes_entrega_busca_rapida"
        StartPosition = FormStartPosition.CenterScreen
        Text = "BUSCAR CLIENTE PARA ENTREGA"
        CType(gdvClientes, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents btBuscar As Button
    Friend WithEvents gdvClientes As DataGridView
    Friend WithEvents textNome As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btFechar As Button
    Friend WithEvents Selecionar As DataGridViewButtonColumn
    Friend WithEvents IdCliente As DataGridViewTextBoxColumn
    Friend WithEvents Nome As DataGridViewTextBoxColumn
    Friend WithEvents Documento As DataGridViewTextBoxColumn
    Friend WithEvents Telefone As DataGridViewTextBoxColumn
    Friend WithEvents Endereco As DataGridViewTextBoxColumn
End Class
