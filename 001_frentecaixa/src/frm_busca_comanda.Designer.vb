<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_busca_comanda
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
        lblNumeroComanda = New Label()
        textNumeroComanda = New TextBox()
        btSair = New Button()
        SuspendLayout()
        ' 
        ' btBuscar
        ' 
        btBuscar.Image = My.Resources.Resources.ok
        btBuscar.ImageAlign = ContentAlignment.MiddleLeft
        btBuscar.Location = New Point(188, 54)
        btBuscar.Name = "btBuscar"
        btBuscar.Size = New Size(130, 38)
        btBuscar.TabIndex = 1
        btBuscar.Text = "F5 - BUSCAR"
        btBuscar.TextAlign = ContentAlignment.MiddleRight
        btBuscar.UseVisualStyleBackColor = True
        ' 
        ' lblNumeroComanda
        ' 
        lblNumeroComanda.AutoSize = True
        lblNumeroComanda.Font = New Font("Microsoft Sans Serif", 15F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblNumeroComanda.Location = New Point(5, 14)
        lblNumeroComanda.Name = "lblNumeroComanda"
        lblNumeroComanda.Size = New Size(129, 25)
        lblNumeroComanda.TabIndex = 1
        lblNumeroComanda.Text = "N.º Comanda"
        ' 
        ' textNumeroComanda
        ' 
        textNumeroComanda.BorderStyle = BorderStyle.FixedSingle
        textNumeroComanda.Font = New Font("Microsoft Sans Serif", 20F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        textNumeroComanda.Location = New Point(10, 54)
        textNumeroComanda.Name = "textNumeroComanda"
        textNumeroComanda.Size = New Size(100, 38)
        textNumeroComanda.TabIndex = 0
        ' 
        ' btSair
        ' 
        btSair.BackgroundImage = My.Resources.Resources.close
        btSair.BackgroundImageLayout = ImageLayout.None
        btSair.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        btSair.ImageAlign = ContentAlignment.MiddleLeft
        btSair.Location = New Point(188, 10)
        btSair.Name = "btSair"
        btSair.Size = New Size(130, 38)
        btSair.TabIndex = 2
        btSair.Text = "F4 - FECHAR"
        btSair.TextAlign = ContentAlignment.MiddleRight
        btSair.UseVisualStyleBackColor = True
        ' 
        ' frm_busca_comanda
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(325, 99)
        ControlBox = False
        Controls.Add(btSair)
        Controls.Add(textNumeroComanda)
        Controls.Add(lblNumeroComanda)
        Controls.Add(btBuscar)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        KeyPreview = True
        Name = "frm_busca_comanda"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Buscar Comanda"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents btBuscar As Button
    Friend WithEvents lblNumeroComanda As Label
    Friend WithEvents btSair As Button
    Public WithEvents textNumeroComanda As TextBox
End Class
