<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_consultar_cliente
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
        Me.btOK = New System.Windows.Forms.Button()
        Me.textNomeClienteBuscar = New System.Windows.Forms.TextBox()
        Me.gdvClientes = New System.Windows.Forms.DataGridView()
        Me.idCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nomeCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Documento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LimiteCredito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiaFechamentoFidelidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TelefoneFixo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Celular = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btFechar = New System.Windows.Forms.Button()
        CType(Me.gdvClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btOK
        '
        Me.btOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOK.Image = My.Resources.Resources.ok
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(778, 3)
        Me.btOK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(180, 58)
        Me.btOK.TabIndex = 1
        Me.btOK.Text = "F5 - OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btOK.UseVisualStyleBackColor = True
        '
        'textNomeClienteBuscar
        '
        Me.textNomeClienteBuscar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textNomeClienteBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNomeClienteBuscar.Location = New System.Drawing.Point(3, 3)
        Me.textNomeClienteBuscar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.textNomeClienteBuscar.Name = "textNomeClienteBuscar"
        Me.textNomeClienteBuscar.Size = New System.Drawing.Size(766, 53)
        Me.textNomeClienteBuscar.TabIndex = 0
        '
        'gdvClientes
        '
        Me.gdvClientes.AllowUserToAddRows = False
        Me.gdvClientes.AllowUserToDeleteRows = False
        Me.gdvClientes.AllowUserToResizeColumns = False
        Me.gdvClientes.AllowUserToResizeRows = False
        Me.gdvClientes.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.gdvClientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvClientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.idCliente, Me.nomeCliente, Me.Documento, Me.LimiteCredito, Me.DiaFechamentoFidelidade, Me.TelefoneFixo, Me.Celular})
        Me.gdvClientes.Location = New System.Drawing.Point(3, 66)
        Me.gdvClientes.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gdvClientes.MultiSelect = False
        Me.gdvClientes.Name = "gdvClientes"
        Me.gdvClientes.RowHeadersVisible = False
        Me.gdvClientes.RowHeadersWidth = 62
        Me.gdvClientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvClientes.Size = New System.Drawing.Size(1150, 472)
        Me.gdvClientes.TabIndex = 3
        Me.gdvClientes.TabStop = False
        '
        'idCliente
        '
        Me.idCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.idCliente.DataPropertyName = "idCliente"
        Me.idCliente.HeaderText = "Código"
        Me.idCliente.MinimumWidth = 8
        Me.idCliente.Name = "idCliente"
        Me.idCliente.ReadOnly = True
        Me.idCliente.Width = 95
        '
        'nomeCliente
        '
        Me.nomeCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.nomeCliente.DataPropertyName = "nomeCliente"
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.nomeCliente.DefaultCellStyle = DataGridViewCellStyle1
        Me.nomeCliente.HeaderText = "Nome"
        Me.nomeCliente.MinimumWidth = 8
        Me.nomeCliente.Name = "nomeCliente"
        Me.nomeCliente.ReadOnly = True
        Me.nomeCliente.Width = 87
        '
        'Documento
        '
        Me.Documento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Documento.DataPropertyName = "Documento"
        Me.Documento.HeaderText = "Documento"
        Me.Documento.MinimumWidth = 8
        Me.Documento.Name = "Documento"
        Me.Documento.Width = 128
        '
        'LimiteCredito
        '
        Me.LimiteCredito.DataPropertyName = "LimiteCredito"
        Me.LimiteCredito.HeaderText = "Limite de Crédito"
        Me.LimiteCredito.MinimumWidth = 8
        Me.LimiteCredito.Name = "LimiteCredito"
        Me.LimiteCredito.ReadOnly = True
        Me.LimiteCredito.Width = 150
        '
        'DiaFechamentoFidelidade
        '
        Me.DiaFechamentoFidelidade.DataPropertyName = "DiaFechamentoFidelidade"
        Me.DiaFechamentoFidelidade.HeaderText = "Dia de Vencimento"
        Me.DiaFechamentoFidelidade.MinimumWidth = 8
        Me.DiaFechamentoFidelidade.Name = "DiaFechamentoFidelidade"
        Me.DiaFechamentoFidelidade.ReadOnly = True
        Me.DiaFechamentoFidelidade.Width = 150
        '
        'TelefoneFixo
        '
        Me.TelefoneFixo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.TelefoneFixo.DataPropertyName = "TelefoneFixo"
        Me.TelefoneFixo.HeaderText = "Fone"
        Me.TelefoneFixo.MinimumWidth = 8
        Me.TelefoneFixo.Name = "TelefoneFixo"
        Me.TelefoneFixo.ReadOnly = True
        Me.TelefoneFixo.Width = 82
        '
        'Celular
        '
        Me.Celular.DataPropertyName = "Celular"
        Me.Celular.HeaderText = "Celular"
        Me.Celular.MinimumWidth = 8
        Me.Celular.Name = "Celular"
        Me.Celular.ReadOnly = True
        Me.Celular.Width = 150
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(974, 3)
        Me.btFechar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(180, 58)
        Me.btFechar.TabIndex = 2
        Me.btFechar.Text = "F4 - Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'frm_consultar_cliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1158, 542)
        Me.ControlBox = False
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.gdvClientes)
        Me.Controls.Add(Me.textNomeClienteBuscar)
        Me.Controls.Add(Me.btOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frm_consultar_cliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consultar Cliente"
        CType(Me.gdvClientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents textNomeClienteBuscar As System.Windows.Forms.TextBox
    Friend WithEvents gdvClientes As System.Windows.Forms.DataGridView
    Friend WithEvents btFechar As System.Windows.Forms.Button
    Friend WithEvents idCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomeCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Documento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LimiteCredito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiaFechamentoFidelidade As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TelefoneFixo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Celular As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
