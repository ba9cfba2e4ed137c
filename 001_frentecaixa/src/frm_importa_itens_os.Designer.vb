<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_importa_itens_os
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.textNumeroOS = New System.Windows.Forms.TextBox()
        Me.lblNumeroComanda = New System.Windows.Forms.Label()
        Me.btSair = New System.Windows.Forms.Button()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'textNumeroOS
        '
        Me.textNumeroOS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textNumeroOS.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textNumeroOS.Location = New System.Drawing.Point(11, 49)
        Me.textNumeroOS.Name = "textNumeroOS"
        Me.textNumeroOS.Size = New System.Drawing.Size(100, 38)
        Me.textNumeroOS.TabIndex = 7
        '
        'lblNumeroComanda
        '
        Me.lblNumeroComanda.AutoSize = True
        Me.lblNumeroComanda.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroComanda.Location = New System.Drawing.Point(6, 9)
        Me.lblNumeroComanda.Name = "lblNumeroComanda"
        Me.lblNumeroComanda.Size = New System.Drawing.Size(73, 25)
        Me.lblNumeroComanda.TabIndex = 8
        Me.lblNumeroComanda.Text = "N.º OS"
        '
        'btSair
        '
        Me.btSair.BackgroundImage = My.Resources.Resources.close
        Me.btSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSair.Location = New System.Drawing.Point(180, 5)
        Me.btSair.Name = "btSair"
        Me.btSair.Size = New System.Drawing.Size(130, 38)
        Me.btSair.TabIndex = 10
        Me.btSair.Text = "F4 - FECHAR"
        Me.btSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btSair.UseVisualStyleBackColor = True
        '
        'btBuscar
        '
        Me.btBuscar.Image = My.Resources.Resources.ok
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.Location = New System.Drawing.Point(180, 53)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(130, 38)
        Me.btBuscar.TabIndex = 9
        Me.btBuscar.Text = "F5 - BUSCAR"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'frm_importa_itens_os
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 97)
        Me.ControlBox = False
        Me.Controls.Add(Me.btSair)
        Me.Controls.Add(Me.textNumeroOS)
        Me.Controls.Add(Me.lblNumeroComanda)
        Me.Controls.Add(Me.btBuscar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frm_importa_itens_os"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btSair As Button
    Public WithEvents textNumeroOS As TextBox
    Friend WithEvents lblNumeroComanda As Label
    Friend WithEvents btBuscar As Button
End Class
