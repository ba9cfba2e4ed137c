Partial Class frm_configuracoes_pdv
    Inherits System.Windows.Forms.Form

End Class
