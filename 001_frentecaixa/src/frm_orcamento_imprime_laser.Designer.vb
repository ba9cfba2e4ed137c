<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_orcamento_imprime_laser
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
        Me.repOrcamento = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'repOrcamento
        '
        Me.repOrcamento.Location = New System.Drawing.Point(3, 3)
        Me.repOrcamento.Name = "repOrcamento"
        Me.repOrcamento.Size = New System.Drawing.Size(835, 544)
        Me.repOrcamento.TabIndex = 1
        Me.repOrcamento.TabStop = False
        '
        'btFechar
        '
        Me.btFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFechar.Image = Global.frente_caixa.My.Resources.Resources.close
        Me.btFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFechar.Location = New System.Drawing.Point(195, 548)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(443, 41)
        Me.btFechar.TabIndex = 3
        Me.btFechar.Text = "Fechar - F4"
        Me.btFechar.UseVisualStyleBackColor = True
        '
        'frm_orcamento_imprime_laser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(840, 589)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.repOrcamento)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frm_orcamento_imprime_laser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_orcamento_imprime_laser"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents repOrcamento As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents btFechar As Button
End Class
