' Loads the point-of-sale settings record into this form's controls and writes the edited values
' back into a freshly loaded copy of that record. bindConfiguracoesPDV fills the form. salvaFecha
' is reached from the F4 key or the btSair button, saves through atualizaXml, and closes the form
' only when that call reports success. Yes/no flags are stored as 1/0 or "1"/"0" and shown as
' "SIM"/"NAO" in drop-downs. Option Compare Text makes every string comparison here
' case-insensitive, so a stored "sim" or "true" matches "SIM" or "True" as well.
Option Compare Text

Partial Class frm_configuracoes_pdv
    Inherits System.Windows.Forms.Form

    Private Sub bindConfiguracoesPDV()
        ' The New instance only serves to call listaConfiguracoesPDV, and the next line replaces
        ' it with the record that call returns, which may be Nothing.
        Dim pdar As New configuracoesPDV()
        pdar = pdar.listaConfiguracoesPDV
        ' When no record comes back, every control keeps its designer default and nothing below
        ' runs.
        If Not pdar Is Nothing Then
            textCodigoOrganizacao.Text = pdar.IdOrganizacao
            textCodigoFilial.Text = pdar.IdFilial
            textNumeroCaixa.Text = pdar.NumeroCaixa
            textNumeroECF.Text = pdar.NumeroECF
            textUserWS.Text = pdar.UserWS
            textPassWS.Text = pdar.PassWS
            textMsgFinalCupom.Text = pdar.MensagemFechamentoCupomFiscal
            cabelhoNaoFiscal_LINHA_1.Text = pdar.cabelhoNaoFiscal_LINHA_1
            cabelhoNaoFiscal_LINHA_2.Text = pdar.cabelhoNaoFiscal_LINHA_2
            cabelhoNaoFiscal_LINHA_3.Text = pdar.cabelhoNaoFiscal_LINHA_3
            cabelhoNaoFiscal_LINHA_4.Text = pdar.cabelhoNaoFiscal_LINHA_4
            RodapeNaoFiscal_LINHA_1.Text = pdar.rodapeNaoFiscal_LINHA_1
            RodapeNaoFiscal_LINHA_2.Text = pdar.rodapeNaoFiscal_LINHA_2
            RodapeNaoFiscal_LINHA_3.Text = pdar.rodapeNaoFiscal_LINHA_3
            RodapeNaoFiscal_LINHA_4.Text = pdar.rodapeNaoFiscal_LINHA_4
            ' These three printer combos select by item, so a stored name that is not among the
            ' list's items cannot become the selection.
            dropImpressoraCupom.SelectedItem = pdar.NomeImpressoraNAOFiscal
            dropImpressoraOrcamentos.SelectedItem = pdar.ImpressoraOrcamento
            dropImpressoraRecibos.SelectedItem = pdar.ImpressoraReciboContasReceber
            dropImpressoraFiscal.Text = pdar.NomeImpressoraFiscal
            textDescontoMaximo.Text = pdar.LimiteDescontoMaximo
            textNumeroUltimaSessaoSAT.Text = pdar.SatFiscalUltimaSessaoControle
            dropAtivaRegistroDireto.SelectedItem = pdar.AtivaRegistroDiretoDoItem

            ' Only the exact value 1 shows "SIM"; 0, 2 or any other number shows "NAO". On save
            ' the choice goes back as 1 or 0, so a stored 2 would be saved as 0.
            If pdar.AtivaPerguntaImpressaoTicketSimNao = 1 Then
                dropPerguntaImprimeCupom.SelectedItem = "SIM"
            Else
                dropPerguntaImprimeCupom.SelectedItem = "NAO"
            End If
            If pdar.SolicitaCNPJCPF = 1 Then
                dropSolicitaCPF.SelectedItem = "SIM"
            Else
                dropSolicitaCPF.SelectedItem = "NAO"
            End If

            If pdar.ImprimeCarneFidelidade = 1 Then
                dropImprimeCarneFidelidade.SelectedItem = "SIM"
            Else
                dropImprimeCarneFidelidade.SelectedItem = "NAO"
            End If
            If pdar.ImprimeCupomCompletoComprovanteFidelidade = 1 Then
                dropImprimeCupomCompletoFidelidade.SelectedItem = "SIM"
            Else
                dropImprimeCupomCompletoFidelidade.SelectedItem = "NAO"
            End If
            If pdar.AtivaComandaPrevendaComanda = 1 Then
                dropAtivaComandaPreVenda.SelectedItem = "SIM"
            Else
                dropAtivaComandaPreVenda.SelectedItem = "NAO"
            End If

            If pdar.SatFiscalEmpresaOptantePeloSimples = 1 Then
                dropOptanteSimplesNcional.SelectedItem = "SIM"
            Else
                dropOptanteSimplesNcional.SelectedItem = "NAO"
            End If
            If pdar.AtivaPIS_COFINS_SimplesNacional = 1 Then
                dropAtivaPISCOFINSSimplesNacional.SelectedItem = "SIM"
            Else
                dropAtivaPISCOFINSSimplesNacional.SelectedItem = "NAO"
            End If
            If pdar.AtivaFormularioDadosClienteParaEntrega = 1 Then
                dropFormularioClienteEntrega.SelectedItem = "SIM"
            Else
                dropFormularioClienteEntrega.SelectedItem = "NAO"
            End If
            ' This flag and the ones after it are compared with the string "1" rather than the
            ' number 1, but they show and save with the same SIM/NAO mapping.
            If pdar.DesativaSolicitacaoBandeiraCartaoCreditoNoPagamento = "1" Then
                dropDesativaInfoCreditoDebito.SelectedItem = "SIM"
            Else
                dropDesativaInfoCreditoDebito.SelectedItem = "NAO"
            End If
            ' An empty or missing value shows "PADRAO"; any other stored text is selected as it
            ' stands, and salvaFecha writes back whatever item is then selected.
            If pdar.FixarF3F8AberturaCaixa = "" Or pdar.FixarF3F8AberturaCaixa Is Nothing Then dropFixarF3F8Abertura.SelectedItem = "PADRAO" Else dropFixarF3F8Abertura.SelectedItem = pdar.FixarF3F8AberturaCaixa

            If pdar.HabilitaVendedores = "1" Then
                dropAtivaVendedor.SelectedItem = "SIM"
            Else
                dropAtivaVendedor.SelectedItem = "NAO"
            End If
            If pdar.AtivaSenhaExclusaoVenda = "1" Then
                dropAtivaSenhaParaExclusaoVenda.SelectedItem = "SIM"
            Else
                dropAtivaSenhaParaExclusaoVenda.SelectedItem = "NAO"
            End If
            If pdar.AtivaDiretorioImpressaoLocalParaEncomenda = "1" Then
                dropImprimeEncomendasLocal.SelectedItem = "SIM"
            Else
                dropImprimeEncomendasLocal.SelectedItem = "NAO"
            End If
            If pdar.ObrigaSelecionarClienteTrocaQdoGeraSaldo = "1" Then
                dropObrigaClienteQdoGeraSaldo.SelectedItem = "SIM"
            Else
                dropObrigaClienteQdoGeraSaldo.SelectedItem = "NAO"
            End If

            ' A state id of 0 or less counts as no default state and clears the state selection
            ' (index -1) without touching the city list.
            If pdar.IdUFPadraoCadastroCliente > 0 Then
                dropUFPadraoCadastroCliente.SelectedValue = pdar.IdUFPadraoCadastroCliente
                ' listaCidades runs after the state is selected and before the city search, so the
                ' search below covers whatever items the city combo holds at that point.
                listaCidades()

                If pdar.IdCidadePadraoCadastroCliente > 0 Then
                    ' The index starts at -1 and takes the position of the matching city. If no
                    ' city matches, or the list is empty, the index stays -1, which means no
                    ' selection.
                    Dim idxCidadePadrao As Integer = -1
                    ' The counter is incremented before each comparison, so the first item gets
                    ' position 0. For example, with items whose IdCidade values are 10, 20 and 30,
                    ' a stored city 20 stops the loop at position 1.
                    Dim idxAtual As Integer = -1

                    For Each Item As Object In dropCidadePadraoCadastroCliente.Items
                        idxAtual += 1
                        ' IdCidade is read from each item through late binding, so every item in
                        ' the city list must expose that member or this line fails at run time.
                        If Item.IdCidade = pdar.IdCidadePadraoCadastroCliente Then
                            idxCidadePadrao = idxAtual
                            Exit For
                        End If
                    Next

                    dropCidadePadraoCadastroCliente.SelectedIndex = idxCidadePadrao
                Else
                    ' With a state set but no stored city, the first city in the list is
                    ' preselected.
                    dropCidadePadraoCadastroCliente.SelectedIndex = 0
                End If
            Else
                dropUFPadraoCadastroCliente.SelectedIndex = -1
            End If


            textPosicaoPrecoPesoBalanca.Text = pdar.PosicaoProdutoPesadoQtdPreco
            textDigitosCodigoBalanca.Text = pdar.QtdDigitosCodigoBalanca
            textQtdItensCargaAutomatica.Text = pdar.QtdItensCargaAutomatica
            textMSSQLServerServidor.Text = pdar.MSSQLServerServidor
            textMSSQLInstanciaServerServidor.Text = pdar.MSSQLServerInstancia
            textMSSQLPortaServerServidor.Text = pdar.MSSQLServerPorta
            textMSSQLServerUsuario.Text = pdar.MSSQLServerUsuario
            textMSSQLServerSenha.Text = pdar.MSSQLServerSenha
            textSATClienteCNPJ.Text = pdar.SatFiscalEmitenteCNPJ
            textSATClienteIE.Text = pdar.SatFiscalEmitenteIE
            textSATClienteFantasia.Text = pdar.SatFiscalEmitenteFantasia
            textSATCNPJAC.Text = pdar.SatFiscalCNPJSoftwareHouse
            textSATSerieEquipamento.Text = pdar.SatFiscalNumeroSerieEquipamento
            textSATCodigoAtivacao.Text = pdar.SatFiscalCodigoAtivacao
            textSATSINGAC.Text = pdar.SatFiscalSignACSoftwareHouse
            textVersaoXML.Text = pdar.SatFiscalVersaoDadosEnt
            ' The checkbox is ticked only when the stored text equals "True", compared without
            ' regard to case. salvaFecha stores the Checked value itself, which matches this
            ' check.
            CheckBoxAtivaContratoFidelidade.Checked = IIf(pdar.ContratoFidelidadeAtiva = "True", True, False)
            textContratoFidelidadeDadosCredor.Text = pdar.ContratoFidelidadeDadosCredor
            textPortaBalancaCheckOut.Text = pdar.BalancaCheckoutPorta
            textBoudRateBalancaCheckOut.Text = pdar.BalancaCheckoutBoundRate
            ' The checkout scale flag is the string "1" when active; salvaFecha writes back "1" or
            ' "0" to match.
            CheckBoxAtivaBalancaCheckOut.Checked = IIf(pdar.BalancaCheckoutAtiva = "1", True, False)
            textDiretorioBalanca.Text = pdar.DiretorioBalanca
            textQtdBitsBalancaCheckOut.Text = pdar.BalancaCheckoutQtdBits
            textVelocidadeBalancaCheckOut.Text = pdar.BalancaCheckoutVelocidadeLeitura
            textQtdViasCupom.Text = pdar.QtdViasImpressaoCupom
            textQtdViasOrcamento.Text = pdar.QtdViasOrcamento
            textMaxParcelasCartaoCredito.Text = pdar.MaximoParcelamentoCartaoCredito
            textMaxParcelasFidelidade.Text = pdar.MaximoParcelamentoCartaoFidelidade
            textDiretorioImpressaoLocal.Text = pdar.DiretorioImpressaoLocalParaEncomenda
            ' IIf evaluates both branches, and a value that IsNumeric rejects, such as "abc", is
            ' shown as 0.
            textQtdPaginacao.Text = IIf(IsNumeric(pdar.QtdPagina), pdar.QtdPagina, 0)

            ' A missing API address or client key shows as an empty box. Neither of these two
            ' fields is written back in salvaFecha.
            If pdar.URLApiErp IsNot Nothing Then
                txtUrlApiErp.Text = pdar.URLApiErp
            Else
                txtUrlApiErp.Text = ""
            End If

            If pdar.ClientKeyErp IsNot Nothing Then
                textClientKey.Text = pdar.ClientKeyErp
            Else
                textClientKey.Text = ""
            End If


            If pdar.AtivaOrcamento = "1" Then
                dropAtivaOrcamento.SelectedItem = "SIM"
            Else
                dropAtivaOrcamento.SelectedItem = "NAO"
            End If

            If pdar.AtivaSempreEmitirNFCe = "1" Then
                dropAtivaSempreEmitirNFCe.SelectedItem = "SIM"
            Else
                dropAtivaSempreEmitirNFCe.SelectedItem = "NAO"
            End If

            If pdar.AtivaComprovantePagamentoFichaParaRetirada = "1" Then
                dropAtivaFichaRetirada.SelectedItem = "SIM"
            Else
                dropAtivaFichaRetirada.SelectedItem = "NAO"
            End If

            If pdar.AtivaIntegracaoEstoque = "1" Then
                dropIntegraEstoque.SelectedItem = "SIM"
            Else
                dropIntegraEstoque.SelectedItem = "NAO"
            End If

            If pdar.AtivaPontuacaoCliente = "1" Then
                dropAtivaPontuacaoCliente.SelectedItem = "SIM"
            Else
                dropAtivaPontuacaoCliente.SelectedItem = "NAO"
            End If

            textEspacoEntreLinhasImpressaoOrcamento.Text = pdar.QtdEspacoEntreLinhasImpressaoOrcamento


            ' A missing or empty database mode shows "NÃO DEFINIDO". If the user saves without
            ' changing it, that text is what gets stored.
            If pdar.SQLLocalouRede IsNot Nothing And pdar.SQLLocalouRede <> "" Then
                dropBancoLocalOuRede.SelectedItem = pdar.SQLLocalouRede
            Else
                dropBancoLocalOuRede.SelectedItem = "NÃO DEFINIDO"
            End If

            ckbPerguntaEnviaEmailNfce.Checked = pdar.HabilitaPerguntaEmailNfce
            ckbPerguntaEnviaWppNfce.Checked = pdar.HabilitaPerguntaWppNfce

        End If

    End Sub
    ''' <summary>
    ''' F4 saves and closes through salvaFecha. F5 closes the form without saving anything.
    ''' </summary>
    Private Sub frm_configuracoes_pdv_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.F4 Then
            salvaFecha()
            Exit Sub
        End If

        If e.KeyCode = Keys.F5 Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub textSATClienteCNPJ_TextChanged(sender As Object, e As EventArgs) Handles textSATClienteCNPJ.TextChanged
        ' Each change replaces the text with the result of configuracoesPDV.ExtractNumbers.
        ' Assigning Text raises TextChanged again only when the new value differs from the current
        ' one.
        textSATClienteCNPJ.Text = configuracoesPDV.ExtractNumbers(textSATClienteCNPJ.Text)
    End Sub

    Private Sub textSATSerieEquipamento_TextChanged(sender As Object, e As EventArgs) Handles textSATSerieEquipamento.TextChanged
        textSATSerieEquipamento.Text = configuracoesPDV.ExtractNumbers(textSATSerieEquipamento.Text)
    End Sub

    Private Sub textSATCNPJAC_TextChanged(sender As Object, e As EventArgs) Handles textSATCNPJAC.TextChanged
        textSATCNPJAC.Text = configuracoesPDV.ExtractNumbers(textSATCNPJAC.Text)
    End Sub

    Private Sub textSATClienteIE_TextChanged(sender As Object, e As EventArgs) Handles textSATClienteIE.TextChanged
        textSATClienteIE.Text = configuracoesPDV.ExtractNumbers(textSATClienteIE.Text)
    End Sub

    ''' <summary>
    ''' The exit button saves before closing, the same as F4.
    ''' </summary>
    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btSair.Click
        salvaFecha()
    End Sub

    ''' <summary>
    ''' Starts from the stored record instead of a new one. Fields that the form shows but never
    ''' writes back keep their stored values: organization, branch, register and ECF numbers, the
    ''' web-service user and password, the API address and the client key. Nothing else prevents
    ''' them from being cleared.
    ''' </summary>
    Private Sub salvaFecha()
        Dim pdv As New configuracoesPDV
        Dim pdar = pdv.listaConfiguracoesPDV()
        ' Header and footer lines for the non-fiscal receipt are copied as typed, without
        ' trimming.
        pdar.cabelhoNaoFiscal_LINHA_1 = cabelhoNaoFiscal_LINHA_1.Text
        pdar.cabelhoNaoFiscal_LINHA_2 = cabelhoNaoFiscal_LINHA_2.Text
        pdar.cabelhoNaoFiscal_LINHA_3 = cabelhoNaoFiscal_LINHA_3.Text
        pdar.cabelhoNaoFiscal_LINHA_4 = cabelhoNaoFiscal_LINHA_4.Text
        pdar.rodapeNaoFiscal_LINHA_1 = RodapeNaoFiscal_LINHA_1.Text
        pdar.rodapeNaoFiscal_LINHA_2 = RodapeNaoFiscal_LINHA_2.Text
        pdar.rodapeNaoFiscal_LINHA_3 = RodapeNaoFiscal_LINHA_3.Text
        pdar.rodapeNaoFiscal_LINHA_4 = RodapeNaoFiscal_LINHA_4.Text
        pdar.MensagemFechamentoCupomFiscal = textMsgFinalCupom.Text
        pdar.NomeImpressoraNAOFiscal = dropImpressoraCupom.SelectedItem
        pdar.ImpressoraReciboContasReceber = dropImpressoraRecibos.SelectedItem
        pdar.ImpressoraOrcamento = dropImpressoraOrcamentos.SelectedItem
        ' "SIM" gives 1 and any other selection gives 0, which is the value bindConfiguracoesPDV
        ' reads back as "NAO".
        pdar.AtivaPerguntaImpressaoTicketSimNao = IIf(dropPerguntaImprimeCupom.SelectedItem = "SIM", 1, 0)
        pdar.AtivaRegistroDiretoDoItem = dropAtivaRegistroDireto.SelectedItem
        ' A non-numeric entry is stored as 0. For example, "12" is kept as "12", while "" or "1a"
        ' becomes 0.
        pdar.QtdPagina = IIf(IsNumeric(textQtdPaginacao.Text), textQtdPaginacao.Text, 0)
        pdar.ObrigaSelecionarClienteTrocaQdoGeraSaldo = IIf(dropObrigaClienteQdoGeraSaldo.SelectedItem = "SIM", 1, 0)
        pdar.SolicitaCNPJCPF = IIf(dropSolicitaCPF.SelectedItem = "SIM", 1, 0)
        pdar.ImprimeCarneFidelidade = IIf(dropImprimeCarneFidelidade.SelectedItem = "SIM", 1, 0)
        pdar.ImprimeCupomCompletoComprovanteFidelidade = IIf(dropImprimeCupomCompletoFidelidade.SelectedItem = "SIM", 1, 0)
        pdar.AtivaComandaPrevendaComanda = IIf(dropAtivaComandaPreVenda.SelectedItem = "SIM", 1, 0)
        pdar.SatFiscalEmpresaOptantePeloSimples = IIf(dropOptanteSimplesNcional.SelectedItem = "SIM", 1, 0)
        pdar.AtivaPIS_COFINS_SimplesNacional = IIf(dropAtivaPISCOFINSSimplesNacional.SelectedItem = "SIM", 1, 0)
        pdar.AtivaFormularioDadosClienteParaEntrega = IIf(dropFormularioClienteEntrega.SelectedItem = "SIM", 1, 0)
        pdar.PosicaoProdutoPesadoQtdPreco = textPosicaoPrecoPesoBalanca.Text
        pdar.QtdDigitosCodigoBalanca = textDigitosCodigoBalanca.Text
        ' The checkbox's Boolean is assigned directly, which is the form that the "True" test on
        ' load expects.
        pdar.ContratoFidelidadeAtiva = CheckBoxAtivaContratoFidelidade.Checked
        pdar.ContratoFidelidadeDadosCredor = textContratoFidelidadeDadosCredor.Text
        pdar.DesativaSolicitacaoBandeiraCartaoCreditoNoPagamento = IIf(dropDesativaInfoCreditoDebito.SelectedItem = "SIM", 1, 0)
        pdar.HabilitaVendedores = IIf(dropAtivaVendedor.SelectedItem = "SIM", 1, 0)

        ' The last SAT session number falls back to 0 when the box does not hold a number.
        pdar.SatFiscalUltimaSessaoControle = IIf(IsNumeric(textNumeroUltimaSessaoSAT.Text), textNumeroUltimaSessaoSAT.Text, 0)


        pdar.SQLLocalouRede = dropBancoLocalOuRede.SelectedItem
        ' The SQL Server connection fields are trimmed, so leading or trailing spaces typed by the
        ' user are not stored.
        pdar.MSSQLServerServidor = textMSSQLServerServidor.Text.Trim()
        pdar.MSSQLServerInstancia = textMSSQLInstanciaServerServidor.Text.Trim()
        pdar.MSSQLServerPorta = textMSSQLPortaServerServidor.Text.Trim()
        pdar.MSSQLServerUsuario = textMSSQLServerUsuario.Text.Trim()
        pdar.MSSQLServerSenha = textMSSQLServerSenha.Text.Trim()
        ' The digits-only filter is applied again here, so these values are digits only even if
        ' the text was set without raising TextChanged.
        pdar.SatFiscalEmitenteCNPJ = configuracoesPDV.ExtractNumbers(textSATClienteCNPJ.Text)
        pdar.SatFiscalEmitenteIE = configuracoesPDV.ExtractNumbers(textSATClienteIE.Text)
        pdar.SatFiscalEmitenteFantasia = textSATClienteFantasia.Text
        ' Unlike the other SAT numbers, this value is stored as the box's text, which relies on
        ' its TextChanged handler having filtered it already.
        pdar.SatFiscalCNPJSoftwareHouse = textSATCNPJAC.Text
        pdar.SatFiscalNumeroSerieEquipamento = configuracoesPDV.ExtractNumbers(textSATSerieEquipamento.Text)
        pdar.SatFiscalCodigoAtivacao = textSATCodigoAtivacao.Text
        pdar.SatFiscalSignACSoftwareHouse = textSATSINGAC.Text
        pdar.NomeImpressoraFiscal = dropImpressoraFiscal.SelectedItem
        pdar.SatFiscalVersaoDadosEnt = textVersaoXML.Text
        ' The scale port name is upper-cased, so "com3" is stored as "COM3".
        pdar.BalancaCheckoutPorta = textPortaBalancaCheckOut.Text.ToUpper()
        pdar.BalancaCheckoutBoundRate = textBoudRateBalancaCheckOut.Text
        ' Stored as the strings "1" or "0", the form checked on load.
        pdar.BalancaCheckoutAtiva = IIf(CheckBoxAtivaBalancaCheckOut.Checked = True, "1", "0")
        pdar.BalancaCheckoutQtdBits = textQtdBitsBalancaCheckOut.Text
        pdar.DiretorioBalanca = textDiretorioBalanca.Text
        pdar.BalancaCheckoutVelocidadeLeitura = textVelocidadeBalancaCheckOut.Text
        ' The receipt and estimate copy counts, like the other numeric boxes below, fall back to 0
        ' when the text is not numeric.
        pdar.QtdViasImpressaoCupom = IIf(IsNumeric(textQtdViasCupom.Text), textQtdViasCupom.Text, 0)
        pdar.QtdItensCargaAutomatica = IIf(IsNumeric(textQtdItensCargaAutomatica.Text), textQtdItensCargaAutomatica.Text, 0)
        pdar.FixarF3F8AberturaCaixa = dropFixarF3F8Abertura.SelectedItem
        pdar.QtdViasOrcamento = IIf(IsNumeric(textQtdViasOrcamento.Text), textQtdViasOrcamento.Text, 0)
        pdar.AtivaOrcamento = IIf(dropAtivaOrcamento.SelectedItem = "SIM", 1, 0)
        pdar.AtivaSempreEmitirNFCe = IIf(dropAtivaSempreEmitirNFCe.SelectedItem = "SIM", 1, 0)
        pdar.QtdEspacoEntreLinhasImpressaoOrcamento = IIf(IsNumeric(textEspacoEntreLinhasImpressaoOrcamento.Text), textEspacoEntreLinhasImpressaoOrcamento.Text, 0)
        pdar.MaximoParcelamentoCartaoCredito = IIf(IsNumeric(textMaxParcelasCartaoCredito.Text), textMaxParcelasCartaoCredito.Text, 0)
        pdar.MaximoParcelamentoCartaoFidelidade = IIf(IsNumeric(textMaxParcelasFidelidade.Text), textMaxParcelasFidelidade.Text, 0)
        pdar.AtivaComprovantePagamentoFichaParaRetirada = IIf(dropAtivaFichaRetirada.SelectedItem = "SIM", 1, 0)
        pdar.AtivaIntegracaoEstoque = IIf(dropIntegraEstoque.SelectedItem = "SIM", 1, 0)
        pdar.AtivaPontuacaoCliente = IIf(dropAtivaPontuacaoCliente.SelectedItem = "SIM", 1, 0)
        pdar.AtivaSenhaExclusaoVenda = IIf(dropAtivaSenhaParaExclusaoVenda.SelectedItem = "SIM", 1, 0)
        pdar.AtivaDiretorioImpressaoLocalParaEncomenda = IIf(dropImprimeEncomendasLocal.SelectedItem = "SIM", 1, 0)
        ' The local print directory is trimmed and upper-cased before storage.
        pdar.DiretorioImpressaoLocalParaEncomenda = textDiretorioImpressaoLocal.Text.Trim.ToUpper()
        pdar.LimiteDescontoMaximo = IIf(IsNumeric(textDescontoMaximo.Text), textDescontoMaximo.Text, 0)
        ' Both ids come from SelectedValue. On load, a value of 0 or less is treated as no
        ' default.
        pdar.IdUFPadraoCadastroCliente = dropUFPadraoCadastroCliente.SelectedValue
        pdar.IdCidadePadraoCadastroCliente = dropCidadePadraoCadastroCliente.SelectedValue
        pdar.HabilitaPerguntaEmailNfce = IIf(ckbPerguntaEnviaEmailNfce.Checked = True, True, False)
        pdar.HabilitaPerguntaWppNfce = IIf(ckbPerguntaEnviaWppNfce.Checked = True, True, False)

        ' atualizaXml persists the record. Only a positive return counts as success. Otherwise no
        ' message appears and the form stays open with the user's edits.
        Dim ret = pdv.atualizaXml(pdar)
        If ret > 0 Then
            MsgBox("Configurações Salvas", vbExclamation)
            ' FECHAR runs after the confirmation box is dismissed, so the form closes only once
            ' the user has seen that the save worked.
            Me.FECHAR()
        End If
    End Sub

    Private Sub btProcurarDiretorioBalanca_Click(sender As Object, e As EventArgs) Handles btProcurarDiretorioBalanca.Click
        Dim obj = New FolderBrowserDialog
        Dim res = obj.ShowDialog
        ' Cancelling the folder dialog leaves the current scale directory unchanged.
        If res = DialogResult.OK Then
            textDiretorioBalanca.Text = obj.SelectedPath
        End If
    End Sub

End Class
