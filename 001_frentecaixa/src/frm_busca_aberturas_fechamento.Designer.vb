<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_busca_aberturas_fechamento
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gdvFechamentos = New System.Windows.Forms.DataGridView()
        Me.Imprimir = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Operador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Abertura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fechamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Suprimento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdAberturaFechamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.dataSelecao = New System.Windows.Forms.MonthCalendar()
        CType(Me.gdvFechamentos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gdvFechamentos
        '
        Me.gdvFechamentos.AllowUserToAddRows = False
        Me.gdvFechamentos.AllowUserToDeleteRows = False
        Me.gdvFechamentos.AllowUserToResizeColumns = False
        Me.gdvFechamentos.AllowUserToResizeRows = False
        Me.gdvFechamentos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gdvFechamentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Imprimir, Me.Operador, Me.Cx, Me.Abertura, Me.Fechamento, Me.Suprimento, Me.IdAberturaFechamento})
        Me.gdvFechamentos.Location = New System.Drawing.Point(5, 5)
        Me.gdvFechamentos.Name = "gdvFechamentos"
        Me.gdvFechamentos.RowHeadersVisible = False
        Me.gdvFechamentos.Size = New System.Drawing.Size(550, 403)
        Me.gdvFechamentos.TabIndex = 0
        '
        'Imprimir
        '
        Me.Imprimir.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Imprimir.HeaderText = "Imprimir"
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.Text = "Imprimir"
        Me.Imprimir.UseColumnTextForButtonValue = True
        Me.Imprimir.Width = 48
        '
        'Operador
        '
        Me.Operador.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Operador.DataPropertyName = "NomeOperador"
        Me.Operador.HeaderText = "Operador"
        Me.Operador.Name = "Operador"
        Me.Operador.ReadOnly = True
        Me.Operador.Width = 76
        '
        'Cx
        '
        Me.Cx.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Cx.DataPropertyName = "NumeroCaixa"
        Me.Cx.HeaderText = "Cx"
        Me.Cx.Name = "Cx"
        Me.Cx.ReadOnly = True
        '
        'Abertura
        '
        Me.Abertura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Abertura.DataPropertyName = "DataHoraAbertura"
        Me.Abertura.HeaderText = "Abertura"
        Me.Abertura.Name = "Abertura"
        Me.Abertura.ReadOnly = True
        Me.Abertura.Width = 72
        '
        'Fechamento
        '
        Me.Fechamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Fechamento.DataPropertyName = "DataHoraFechamento"
        Me.Fechamento.HeaderText = "Fechamento"
        Me.Fechamento.Name = "Fechamento"
        Me.Fechamento.ReadOnly = True
        Me.Fechamento.Width = 91
        '
        'Suprimento
        '
        Me.Suprimento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Suprimento.DataPropertyName = "Suprimento"
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.Suprimento.DefaultCellStyle = DataGridViewCellStyle4
        Me.Suprimento.HeaderText = "Suprimento"
        Me.Suprimento.Name = "Suprimento"
        Me.Suprimento.ReadOnly = True
        Me.Suprimento.Width = 85
        '
        'IdAberturaFechamento
        '
        Me.IdAberturaFechamento.DataPropertyName = "IdAberturaFechamento"
        Me.IdAberturaFechamento.HeaderText = "IdAberturaFechamento"
        Me.IdAberturaFechamento.Name = "IdAberturaFechamento"
        Me.IdAberturaFechamento.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(604, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Data do Fechamento"
        '
        'btBuscar
        '
        Me.btBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscar.Image = My.Resources.Resources.buscar
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.Location = New System.Drawing.Point(561, 283)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(227, 52)
        Me.btBuscar.TabIndex = 2
        Me.btBuscar.Text = "Buscar - F5"
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btFechar.Location = New System.Drawing.Point(561, 356)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(227, 52)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "Fechar - F4"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'dataSelecao
        '
        Me.dataSelecao.Location = New System.Drawing.Point(561, 43)
        Me.dataSelecao.MaxSelectionCount = 1
        Me.dataSelecao.Name = "dataSelecao"
        Me.dataSelecao.TabIndex = 4
        '
        'frm_busca_aberturas_fechamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(793, 412)
        Me.Controls.Add(Me.dataSelecao)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gdvFechamentos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_busca_aberturas_fechamento"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fechamentos de Caixa"
        CType(Me.gdvFechamentos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gdvFechamentos As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents btBuscar As Button
    Friend WithEvents btFechar As Button
    Friend WithEvents dataSelecao As MonthCalendar
    Friend WithEvents Imprimir As DataGridViewButtonColumn
    Friend WithEvents Operador As DataGridViewTextBoxColumn
    Friend WithEvents Cx As DataGridViewTextBoxColumn
    Friend WithEvents Abertura As DataGridViewTextBoxColumn
    Friend WithEvents Fechamento As DataGridViewTextBoxColumn
    Friend WithEvents Suprimento As DataGridViewTextBoxColumn
    Friend WithEvents IdAberturaFechamento As DataGridViewTextBoxColumn
End Class
