Public Class frm_manutencao_nfce

End Class
