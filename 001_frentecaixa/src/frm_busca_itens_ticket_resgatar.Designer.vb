<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_busca_itens_ticket_resgatar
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
        Me.textNumeroCupom = New System.Windows.Forms.TextBox()
        Me.lblNumeroComanda = New System.Windows.Forms.Label()
        Me.btSair = New System.Windows.Forms.Button()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'textNumeroCupom
        '
        Me.textNumeroCupom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textNumeroCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroCupom.Location = New System.Drawing.Point(15, 49)
        Me.textNumeroCupom.Name = "textNumeroCupom"
        Me.textNumeroCupom.Size = New System.Drawing.Size(100, 38)
        Me.textNumeroCupom.TabIndex = 3
        '
        'lblNumeroComanda
        '
        Me.lblNumeroComanda.AutoSize = True
        Me.lblNumeroComanda.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroComanda.Location = New System.Drawing.Point(10, 9)
        Me.lblNumeroComanda.Name = "lblNumeroComanda"
        Me.lblNumeroComanda.Size = New System.Drawing.Size(116, 25)
        Me.lblNumeroComanda.TabIndex = 4
        Me.lblNumeroComanda.Text = "N.º TICKET"
        '
        'btSair
        '
        Me.btSair.BackgroundImage = My.Resources.Resources.close
        Me.btSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSair.Location = New System.Drawing.Point(184, 5)
        Me.btSair.Name = "btSair"
        Me.btSair.Size = New System.Drawing.Size(130, 38)
        Me.btSair.TabIndex = 6
        Me.btSair.Text = "F4 - FECHAR"
        Me.btSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btSair.UseVisualStyleBackColor = True
        '
        'btBuscar
        '
        Me.btBuscar.Image = My.Resources.Resources.ok
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.Location = New System.Drawing.Point(184, 53)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(130, 38)
        Me.btBuscar.TabIndex = 5
        Me.btBuscar.Text = "F5 - BUSCAR"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'frm_busca_itens_ticket_resgatar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 97)
        Me.ControlBox = False
        Me.Controls.Add(Me.btSair)
        Me.Controls.Add(Me.textNumeroCupom)
        Me.Controls.Add(Me.lblNumeroComanda)
        Me.Controls.Add(Me.btBuscar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_busca_itens_ticket_resgatar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Resgatar Itens Ticket"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btSair As Button
    Public WithEvents textNumeroCupom As TextBox
    Friend WithEvents lblNumeroComanda As Label
    Friend WithEvents btBuscar As Button
End Class
