Public Class frm_trocas

End Class
