<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_orcamento_seleciona_tipo_impressao_gdv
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
        Me.btImprimePedidoLaser = New System.Windows.Forms.Button()
        Me.btImprimePedidoTermica = New System.Windows.Forms.Button()
        Me.ttTitulo = New System.Windows.Forms.Label()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btImprimePedidoLaser
        '
        Me.btImprimePedidoLaser.Image = Global.frente_caixa.My.Resources.Resources.orcamento_imprime_orcamento
        Me.btImprimePedidoLaser.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btImprimePedidoLaser.Location = New System.Drawing.Point(25, 71)
        Me.btImprimePedidoLaser.Name = "btImprimePedidoLaser"
        Me.btImprimePedidoLaser.Size = New System.Drawing.Size(120, 32)
        Me.btImprimePedidoLaser.TabIndex = 2
        Me.btImprimePedidoLaser.Text = "Laser / Visualiza"
        Me.btImprimePedidoLaser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btImprimePedidoLaser.UseVisualStyleBackColor = True
        '
        'btImprimePedidoTermica
        '
        Me.btImprimePedidoTermica.Image = Global.frente_caixa.My.Resources.Resources.orcamento_imprime_orcamento
        Me.btImprimePedidoTermica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btImprimePedidoTermica.Location = New System.Drawing.Point(25, 33)
        Me.btImprimePedidoTermica.Name = "btImprimePedidoTermica"
        Me.btImprimePedidoTermica.Size = New System.Drawing.Size(120, 32)
        Me.btImprimePedidoTermica.TabIndex = 1
        Me.btImprimePedidoTermica.Text = "Térmica"
        Me.btImprimePedidoTermica.UseVisualStyleBackColor = True
        '
        'ttTitulo
        '
        Me.ttTitulo.AutoSize = True
        Me.ttTitulo.Location = New System.Drawing.Point(14, 7)
        Me.ttTitulo.Name = "ttTitulo"
        Me.ttTitulo.Size = New System.Drawing.Size(149, 13)
        Me.ttTitulo.TabIndex = 0
        Me.ttTitulo.Text = "Selecione o tipo de Impressão"
        '
        'btFechar
        '
        Me.btFechar.Image = Global.frente_caixa.My.Resources.Resources.close_frm
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(25, 123)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(120, 32)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "Fechar"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'frm_orcamento_seleciona_tipo_impressao_gdv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(175, 162)
        Me.ControlBox = False
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.ttTitulo)
        Me.Controls.Add(Me.btImprimePedidoLaser)
        Me.Controls.Add(Me.btImprimePedidoTermica)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_orcamento_seleciona_tipo_impressao_gdv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btImprimePedidoLaser As Button
    Friend WithEvents btImprimePedidoTermica As Button
    Friend WithEvents ttTitulo As Label
    Friend WithEvents btFechar As Button
End Class
