<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_exibe_log_integracao_erp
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
        Me.btSair = New System.Windows.Forms.Button()
        Me.textLog = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btSair
        '
        Me.btSair.BackgroundImage = My.Resources.Resources.close
        Me.btSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSair.Location = New System.Drawing.Point(12, 340)
        Me.btSair.Name = "btSair"
        Me.btSair.Size = New System.Drawing.Size(442, 37)
        Me.btSair.TabIndex = 7
        Me.btSair.Text = "F4 - FECHAR"
        Me.btSair.UseVisualStyleBackColor = True
        '
        'textLog
        '
        Me.textLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textLog.Location = New System.Drawing.Point(12, 12)
        Me.textLog.Multiline = True
        Me.textLog.Name = "textLog"
        Me.textLog.Size = New System.Drawing.Size(442, 322)
        Me.textLog.TabIndex = 1
        '
        'frm_exibe_log_integracao_erp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 384)
        Me.Controls.Add(Me.textLog)
        Me.Controls.Add(Me.btSair)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frm_exibe_log_integracao_erp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log Integração com ERP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btSair As Button
    Friend WithEvents textLog As TextBox
End Class
