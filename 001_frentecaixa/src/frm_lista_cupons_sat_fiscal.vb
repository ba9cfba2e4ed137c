Public Class frm_lista_cupons_sat_fiscal

End Class
