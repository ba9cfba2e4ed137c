<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_manutencao_nfce
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dataDe = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dataAte = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.textNumeroCaixa = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.textNumeroNFCe = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.textChave = New System.Windows.Forms.TextBox()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.gdvNFCe = New System.Windows.Forms.DataGridView()
        Me.NumNota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataRegistroBd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumeroCaixa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CpfCnpj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusCancelamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MotivoCancelamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chave = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Uuid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblCountRegistros = New System.Windows.Forms.Label()
        Me.btPDF = New System.Windows.Forms.Button()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.btEmail = New System.Windows.Forms.Button()
        Me.btWpp = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        CType(Me.gdvNFCe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Text = "De"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'dataDe
        '
        Me.dataDe.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dataDe.Location = New System.Drawing.Point(32, 8)
        Me.dataDe.Size = New System.Drawing.Size(95, 20)
        Me.dataDe.Name = "dataDe"
        Me.dataDe.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(132, 12)
        Me.Label2.Text = "até"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        '
        'dataAte
        '
        Me.dataAte.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dataAte.Location = New System.Drawing.Point(158, 8)
        Me.dataAte.Size = New System.Drawing.Size(95, 20)
        Me.dataAte.Name = "dataAte"
        Me.dataAte.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(260, 12)
        Me.Label3.Text = "Caixa"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        '
        'textNumeroCaixa
        '
        Me.textNumeroCaixa.Location = New System.Drawing.Point(298, 8)
        Me.textNumeroCaixa.Size = New System.Drawing.Size(40, 20)
        Me.textNumeroCaixa.Name = "textNumeroCaixa"
        Me.textNumeroCaixa.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(346, 12)
        Me.Label4.Text = "NFCe"
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        '
        'textNumeroNFCe
        '
        Me.textNumeroNFCe.Location = New System.Drawing.Point(380, 8)
        Me.textNumeroNFCe.Size = New System.Drawing.Size(70, 20)
        Me.textNumeroNFCe.Name = "textNumeroNFCe"
        Me.textNumeroNFCe.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(458, 12)
        Me.Label5.Text = "Chave"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        '
        'textChave
        '
        Me.textChave.Location = New System.Drawing.Point(498, 8)
        Me.textChave.Size = New System.Drawing.Size(280, 20)
        Me.textChave.Name = "textChave"
        Me.textChave.TabIndex = 9
        '
        'btBuscar
        '
        Me.btBuscar.Location = New System.Drawing.Point(786, 6)
        Me.btBuscar.Size = New System.Drawing.Size(100, 26)
        Me.btBuscar.Text = "Buscar (F5)"
        Me.btBuscar.UseVisualStyleBackColor = True
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.TabIndex = 10
        '
        'gdvNFCe
        '
        Me.gdvNFCe.AllowUserToAddRows = False
        Me.gdvNFCe.AllowUserToDeleteRows = False
        Me.gdvNFCe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvNFCe.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.gdvNFCe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumNota, Me.DataRegistroBd, Me.NumeroCaixa, Me.ValorTotal, Me.CpfCnpj, Me.StatusCancelamento, Me.MotivoCancelamento, Me.Chave, Me.Uuid})
        Me.gdvNFCe.Location = New System.Drawing.Point(8, 36)
        Me.gdvNFCe.MultiSelect = False
        Me.gdvNFCe.ReadOnly = True
        Me.gdvNFCe.RowHeadersVisible = False
        Me.gdvNFCe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gdvNFCe.Size = New System.Drawing.Size(878, 380)
        Me.gdvNFCe.Name = "gdvNFCe"
        Me.gdvNFCe.TabIndex = 11
        '
        'NumNota
        '
        Me.NumNota.DataPropertyName = "NumNota"
        Me.NumNota.HeaderText = "NFCe"
        Me.NumNota.Name = "NumNota"
        '
        'DataRegistroBd
        '
        Me.DataRegistroBd.DataPropertyName = "DataRegistroBd"
        Me.DataRegistroBd.HeaderText = "Data"
        Me.DataRegistroBd.Name = "DataRegistroBd"
        '
        'NumeroCaixa
        '
        Me.NumeroCaixa.DataPropertyName = "NumeroCaixa"
        Me.NumeroCaixa.HeaderText = "Cx"
        Me.NumeroCaixa.Name = "NumeroCaixa"
        '
        'ValorTotal
        '
        Me.ValorTotal.DataPropertyName = "ValorTotal"
        Me.ValorTotal.HeaderText = "Valor"
        Me.ValorTotal.Name = "ValorTotal"
        '
        'CpfCnpj
        '
        Me.CpfCnpj.DataPropertyName = "CpfCnpj"
        Me.CpfCnpj.HeaderText = "CPF/CNPJ"
        Me.CpfCnpj.Name = "CpfCnpj"
        '
        'StatusCancelamento
        '
        Me.StatusCancelamento.DataPropertyName = "StatusCancelamento"
        Me.StatusCancelamento.HeaderText = "Cancelada"
        Me.StatusCancelamento.Name = "StatusCancelamento"
        '
        'MotivoCancelamento
        '
        Me.MotivoCancelamento.DataPropertyName = "MotivoCancelamento"
        Me.MotivoCancelamento.HeaderText = "Motivo cancelamento"
        Me.MotivoCancelamento.Name = "MotivoCancelamento"
        '
        'Chave
        '
        Me.Chave.DataPropertyName = "Chave"
        Me.Chave.HeaderText = "Chave"
        Me.Chave.Name = "Chave"
        '
        'Uuid
        '
        Me.Uuid.DataPropertyName = "Uuid"
        Me.Uuid.HeaderText = "Uuid"
        Me.Uuid.Visible = False
        Me.Uuid.Name = "Uuid"
        '
        'lblCountRegistros
        '
        Me.lblCountRegistros.AutoSize = True
        Me.lblCountRegistros.Location = New System.Drawing.Point(8, 424)
        Me.lblCountRegistros.Text = ""
        Me.lblCountRegistros.Name = "lblCountRegistros"
        Me.lblCountRegistros.TabIndex = 21
        '
        'btPDF
        '
        Me.btPDF.Location = New System.Drawing.Point(8, 446)
        Me.btPDF.Size = New System.Drawing.Size(140, 26)
        Me.btPDF.Text = "Imprimir PDF"
        Me.btPDF.UseVisualStyleBackColor = True
        Me.btPDF.Name = "btPDF"
        Me.btPDF.TabIndex = 22
        '
        'btCancelar
        '
        Me.btCancelar.Location = New System.Drawing.Point(154, 446)
        Me.btCancelar.Size = New System.Drawing.Size(140, 26)
        Me.btCancelar.Text = "Cancelar NFCe"
        Me.btCancelar.UseVisualStyleBackColor = True
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.TabIndex = 23
        '
        'btEmail
        '
        Me.btEmail.Location = New System.Drawing.Point(300, 446)
        Me.btEmail.Size = New System.Drawing.Size(140, 26)
        Me.btEmail.Text = "Enviar e-mail"
        Me.btEmail.UseVisualStyleBackColor = True
        Me.btEmail.Name = "btEmail"
        Me.btEmail.TabIndex = 24
        '
        'btWpp
        '
        Me.btWpp.Location = New System.Drawing.Point(446, 446)
        Me.btWpp.Size = New System.Drawing.Size(140, 26)
        Me.btWpp.Text = "Enviar WhatsApp"
        Me.btWpp.UseVisualStyleBackColor = True
        Me.btWpp.Name = "btWpp"
        Me.btWpp.TabIndex = 25
        '
        'btFechar
        '
        Me.btFechar.Location = New System.Drawing.Point(786, 446)
        Me.btFechar.Size = New System.Drawing.Size(100, 26)
        Me.btFechar.Text = "Fechar (F4)"
        Me.btFechar.UseVisualStyleBackColor = True
        Me.btFechar.Name = "btFechar"
        Me.btFechar.TabIndex = 26
        '
        'frm_manutencao_nfce
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 480)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btWpp)
        Me.Controls.Add(Me.btEmail)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.btPDF)
        Me.Controls.Add(Me.lblCountRegistros)
        Me.Controls.Add(Me.gdvNFCe)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.textChave)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.textNumeroNFCe)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.textNumeroCaixa)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dataAte)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dataDe)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_manutencao_nfce"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manutenção de NFCe"
        CType(Me.gdvNFCe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents dataDe As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents dataAte As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents textNumeroCaixa As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents textNumeroNFCe As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents textChave As TextBox
    Friend WithEvents btBuscar As Button
    Friend WithEvents gdvNFCe As DataGridView
    Friend WithEvents NumNota As DataGridViewTextBoxColumn
    Friend WithEvents DataRegistroBd As DataGridViewTextBoxColumn
    Friend WithEvents NumeroCaixa As DataGridViewTextBoxColumn
    Friend WithEvents ValorTotal As DataGridViewTextBoxColumn
    Friend WithEvents CpfCnpj As DataGridViewTextBoxColumn
    Friend WithEvents StatusCancelamento As DataGridViewTextBoxColumn
    Friend WithEvents MotivoCancelamento As DataGridViewTextBoxColumn
    Friend WithEvents Chave As DataGridViewTextBoxColumn
    Friend WithEvents Uuid As DataGridViewTextBoxColumn
    Friend WithEvents lblCountRegistros As Label
    Friend WithEvents btPDF As Button
    Friend WithEvents btCancelar As Button
    Friend WithEvents btEmail As Button
    Friend WithEvents btWpp As Button
    Friend WithEvents btFechar As Button
End Class
