Public Class frm_orcamento_novo_alterar

End Class
