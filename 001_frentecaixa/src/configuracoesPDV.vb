' Keeps the terminal's settings as one object that is read from and written to an XML file in the
' program folder, and groups helper routines used around it. listaConfiguracoesPDV deserializes
' the file, fills defaults for absent values and maps two codes of one setting, while atualizaXml
' serializes an object back through a temporary file. restauraConfig downloads a settings document
' from a web service, replaces the file and reloads the copy held by the "principal" form. The
' shared members write daily log files, delete working folders, format money values, strip
' characters, produce SAT session numbers and create the local or networked SQL Server database.
' Option Compare Text makes every = comparison of strings in this file ignore case.
Option Compare Text

Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Net.Sockets
Imports System.Net.NetworkInformation

''' <summary>
''' XmlSerializer writes each public read/write property as an element named after it, so renaming a
''' property or changing its type stops files already saved from loading that value. An element
''' absent from the file leaves the value the constructor gives: Nothing for strings, 0 for numbers,
''' False for booleans. The class relies on its implicit parameterless constructor, which
''' XmlSerializer needs to build instances.
''' </summary>
<Serializable>
Public Class configuracoesPDV
    Inherits acessaBancos
    ''' <summary>
    ''' Every load and save in this class goes through this path: listaConfiguracoesPDV reads it,
    ''' atualizaXml writes it and restauraConfig replaces it. Because atualizaXml clears the field
    ''' before serializing, the file never holds it, and an object read back keeps the path its
    ''' constructor set.
    ''' </summary>
    <NonSerialized()> Public caminhoXmlConfiguracoes As String = AppDomain.CurrentDomain.BaseDirectory & "config_frente_caixa.xml"
    Private _idOrganizacao As Integer
    Private _idFilial As Integer
    Private _numeroCaixa As Integer
    Private _numeroECF As String
    ''' <summary>
    ''' When the file has no element for this value, listaConfiguracoesPDV fills it with "TICKET",
    ''' and does the same for the non-fiscal printer and the receipt printer below.
    ''' </summary>
    Private _nomeImpressoraFiscal As String
    Private _impressoraNaoFiscal As String
    Private _ativaFormularioDadosClienteParaEntrega As String
    Private _impressoraReciboContasReceber As String
    Private _impressoraOrcamento As String
    Private _ativaComprovantePagamentoFichaParaRetirada As String
    Private _ativaIntegracaoEstoque As String
    Private _ativaPontuacaoCliente As String
    Private _MensagemFechamentoCupomFiscal As String
    Private _userWS As String
    Private _passWS As String
    Private _integraWS As Integer
    Private _AtivaComandaPrevendaComanda As Integer
    Private _AtivaPerguntaImpressaoTicketSimNao As Integer
    ''' <summary>
    ''' listaConfiguracoesPDV rewrites the stored code "0" as "NAO" and "PAUSA_POR_ITEM" as
    ''' "SIM_COM_PAUSA_POR_ITEM_APENAS_QTD" after each load, so the object it returns never carries
    ''' those two codes; other values pass through unchanged.
    ''' </summary>
    Private _AtivaRegistroDiretoDoItem As String
    Private _solicitaCNPJCPF As Integer
    Private _qtdDigitosCodigoBalanca As Integer
    Private _PosicaoProdutoPesadoQtdPreco As String
    Private _DiretorioBalanca As String
    Private _SatEmRede As String
    Private _SatServer As String
    Private _SatServerCaminhoRede As String
    Private _ImprimeCarneFidelidade As Integer
    Private _ImprimeCupomCompletoComprovanteFidelidade As Integer
    Private _QtdViasImpressaoCupom As String
    Private _ativaOrcamento As Integer
    Private _ativaSempreEmitirNFCe As Integer
    Private _qtdViasOrcamento As Integer
    Private _qtdEspacoEntreLinhasImpressaoOrcamento As Integer
    Private _AtivaDiretorioImpressaoLocalEncomenda As String
    Private _DiretorioImpressaoLocalParaEncomenda As String
    Private _cabelhoNaoFiscal_LINHA_1 As String
    Private _cabelhoNaoFiscal_LINHA_2 As String
    Private _cabelhoNaoFiscal_LINHA_3 As String
    Private _cabelhoNaoFiscal_LINHA_4 As String

    Private _rodapeNaoFiscal_LINHA_1 As String
    Private _rodapeNaoFiscal_LINHA_2 As String
    Private _rodapeNaoFiscal_LINHA_3 As String
    Private _rodapeNaoFiscal_LINHA_4 As String
    Private _formaPagamentoDINHEIRO As String
    Private _formaPagamentoCREDITO As String
    Private _formaPagamentoDEBITO As String
    Private _formaPagamentoFIDELIDADE As String
    Private _maximoParcelamentoCartaoCredito As Integer
    Private _maximoParcelamentoCartaoFidelidade As Integer
    Private _habilitaVendedores As Integer
    Private _HabilitaDescontoPagamento As Integer
    ''' <summary>
    ''' This endpoint, EndPointOrcamento and EndPointApiGeneral get fixed default addresses in
    ''' listaConfiguracoesPDV when their elements are absent; the other endpoints stay Nothing in
    ''' that case.
    ''' </summary>
    Private _endPointIntegracaoXml As String
    Private _endPointCupom As String
    Private _endPointProduto As String
    Private _endPointCliente As String
    Private _endPointOperador As String
    Private _endPointOrcamento As String
    Private _endPointCFE As String
    Private _EndPointApiGeneral As String
    Private _HabilitaCalculoNCMIBTP As Integer
    Private _balancaCheckout As String
    Private _qtdItensCargaAutomatica As Integer
    Private _UltimoIdCadastroClienteEntrega As Integer
    Private _DesativaSolicitacaoBandeiraCartaoCreditoNoPagamento As Integer
    Private _FixarF3F8AberturaCaixa As String
    Private _mssqlServerServidor As String
    Private _MSSQLServerPorta As String
    Private _MSSQLServerInstancia As String
    Private _mssqlServerUsuario As String
    Private _mssqlServerSenha As String
    Private _ContratoFidelidadeAtiva As String
    Private _ContratoFidelidadeDadosCredor As String
    ''' <summary>
    ''' Forced to 100 after each load whenever it is zero or negative, which includes a file with no
    ''' element for it.
    ''' </summary>
    Private _qtdPagina As Integer
    Private _obrigaSelecionarClienteTrocaQdoGeraSaldo As String
    Private _ativaSenhaExclusaoVenda As String
    Private _limiteDescontoMaximo As Double
    Private _idCidadePadraoCadastroCliente As Integer
    Private _idUFPadraoCadastroCliente As Integer
    Private _SatFiscalVersaoDadosEnt As String
    Private _SatFiscalEmitenteCNPJ As String
    Private _SatFiscalEmitenteIE As String
    ''' <summary>
    ''' truncaValor reads this value: only "T" (in either case, under Option Compare Text) makes it
    ''' cut decimals; anything else, Nothing included, makes it round.
    ''' </summary>
    Private _SatFiscalRegraCalculoValorBrutoDosProdutos As String
    Private _SatFiscalEmitenteFantasia As String
    Private _SatFiscalNumeroSerieEquipamento As String
    Private _SatFiscalCodigoAtivacao As String
    Private _SatFiscalUltimaSessaoControle As Integer
    Private _UltimoCupomTicket As Integer
    Private _SatFiscalAtualizacaoNumeroCupom As Integer
    Private _SatFiscalCNPJSoftwareHouse As String
    Private _SatFiscalSignACSoftwareHouse As String
    Private _SatFiscalEmpresaOptantePeloSimples As Integer
    Private _ativaPIS_COFINS_SimplesNacional As String
    Private _VersaoNFCe As String
    Private _BalancaCheckoutAtiva As String
    Private _BalancaCheckoutPorta As String
    Private _BalancaCheckoutBoundRate As String
    Private _balancaQtdBits As String
    Private _BalancaCheckoutVelocidadeLeitura As String
    Private _tempoSincronizador As Integer
    Private _sqlLocalouRede As String
    Private _urlApiErp As String
    Private _clientKeyErp As String

    Public Property IdOrganizacao() As Integer
        Get
            Return _idOrganizacao
        End Get
        Set(value As Integer)
            _idOrganizacao = value
        End Set
    End Property
    Public Property IdFilial() As Integer
        Get
            Return _idFilial
        End Get
        Set(value As Integer)
            _idFilial = value
        End Set
    End Property
    Public Property NumeroCaixa() As Integer
        Get
            Return _numeroCaixa
        End Get
        Set(value As Integer)
            _numeroCaixa = value
        End Set
    End Property
    Public Property NumeroECF() As String
        Get
            Return _numeroECF
        End Get
        Set(value As String)
            _numeroECF = value
        End Set
    End Property
    Public Property NomeImpressoraFiscal() As String
        Get
            Return _nomeImpressoraFiscal
        End Get
        Set(value As String)
            _nomeImpressoraFiscal = value
        End Set
    End Property
    Public Property NomeImpressoraNAOFiscal() As String
        Get
            Return _impressoraNaoFiscal
        End Get
        Set(value As String)
            _impressoraNaoFiscal = value
        End Set
    End Property
    Public Property AtivaFormularioDadosClienteParaEntrega() As String
        Get
            Return _ativaFormularioDadosClienteParaEntrega
        End Get
        Set(value As String)
            _ativaFormularioDadosClienteParaEntrega = value
        End Set
    End Property
    Public Property ImpressoraReciboContasReceber() As String
        Get
            Return _impressoraReciboContasReceber
        End Get
        Set(value As String)
            _impressoraReciboContasReceber = value
        End Set
    End Property
    Public Property ImpressoraOrcamento() As String
        Get
            Return _impressoraOrcamento
        End Get
        Set(value As String)
            _impressoraOrcamento = value
        End Set
    End Property
    Public Property AtivaComprovantePagamentoFichaParaRetirada() As String
        Get
            Return _ativaComprovantePagamentoFichaParaRetirada
        End Get
        Set(value As String)
            _ativaComprovantePagamentoFichaParaRetirada = value
        End Set
    End Property
    Public Property AtivaIntegracaoEstoque() As String
        Get
            Return _ativaIntegracaoEstoque
        End Get
        Set(value As String)
            _ativaIntegracaoEstoque = value
        End Set
    End Property
    Public Property AtivaPontuacaoCliente() As String
        Get
            Return _ativaPontuacaoCliente
        End Get
        Set(value As String)
            _ativaPontuacaoCliente = value
        End Set
    End Property
    Public Property MensagemFechamentoCupomFiscal() As String
        Get
            Return _MensagemFechamentoCupomFiscal
        End Get
        Set(value As String)
            _MensagemFechamentoCupomFiscal = value
        End Set
    End Property
    Public Property UserWS() As String
        Get
            Return _userWS
        End Get
        Set(value As String)
            _userWS = value
        End Set
    End Property
    Public Property PassWS() As String
        Get
            Return _passWS
        End Get
        Set(value As String)
            _passWS = value
        End Set
    End Property
    Public Property IntegraWS() As Integer
        Get
            Return _integraWS
        End Get
        Set(value As Integer)
            _integraWS = value
        End Set
    End Property
    Public Property AtivaComandaPrevendaComanda() As Integer
        Get
            Return _AtivaComandaPrevendaComanda
        End Get
        Set(value As Integer)
            _AtivaComandaPrevendaComanda = value
        End Set
    End Property
    Public Property AtivaPerguntaImpressaoTicketSimNao() As Integer
        Get
            Return _AtivaPerguntaImpressaoTicketSimNao
        End Get
        Set(value As Integer)
            _AtivaPerguntaImpressaoTicketSimNao = value
        End Set
    End Property
    Public Property AtivaRegistroDiretoDoItem() As String
        Get
            Return _AtivaRegistroDiretoDoItem
        End Get
        Set(value As String)
            _AtivaRegistroDiretoDoItem = value
        End Set
    End Property
    Public Property SolicitaCNPJCPF() As Integer
        Get
            Return _solicitaCNPJCPF
        End Get
        Set(value As Integer)
            _solicitaCNPJCPF = value
        End Set
    End Property
    Public Property QtdDigitosCodigoBalanca() As Integer
        Get
            Return _qtdDigitosCodigoBalanca
        End Get
        Set(value As Integer)
            _qtdDigitosCodigoBalanca = value
        End Set
    End Property

    Public Property PosicaoProdutoPesadoQtdPreco() As String
        Get
            Return _PosicaoProdutoPesadoQtdPreco
        End Get
        Set(value As String)
            _PosicaoProdutoPesadoQtdPreco = value
        End Set
    End Property
    Public Property DiretorioBalanca() As String
        Get
            Return _DiretorioBalanca
        End Get
        Set(value As String)
            _DiretorioBalanca = value
        End Set
    End Property
    Public Property SatEmRede() As String
        Get
            Return _SatEmRede
        End Get
        Set(value As String)
            _SatEmRede = value
        End Set
    End Property

    Public Property SatServer() As String
        Get
            Return _SatServer
        End Get
        Set(value As String)
            _SatServer = value
        End Set
    End Property
    Public Property SatServerCaminhoRede() As String
        Get
            Return _SatServerCaminhoRede
        End Get
        Set(value As String)
            _SatServerCaminhoRede = value
        End Set
    End Property
    Public Property ImprimeCarneFidelidade() As Integer
        Get
            Return _ImprimeCarneFidelidade
        End Get
        Set(value As Integer)
            _ImprimeCarneFidelidade = value
        End Set
    End Property
    Public Property ImprimeCupomCompletoComprovanteFidelidade() As Integer
        Get
            Return _ImprimeCupomCompletoComprovanteFidelidade
        End Get
        Set(value As Integer)
            _ImprimeCupomCompletoComprovanteFidelidade = value
        End Set
    End Property

    Public Property QtdViasImpressaoCupom() As String
        Get
            Return _QtdViasImpressaoCupom
        End Get
        Set(value As String)
            _QtdViasImpressaoCupom = value
        End Set
    End Property

    Public Property AtivaOrcamento() As Integer
        Get
            Return _ativaOrcamento
        End Get
        Set(value As Integer)
            _ativaOrcamento = value
        End Set
    End Property
    Public Property AtivaSempreEmitirNFCe() As Integer
        Get
            Return _ativaSempreEmitirNFCe
        End Get
        Set(value As Integer)
            _ativaSempreEmitirNFCe = value
        End Set
    End Property

    Public Property QtdViasOrcamento() As Integer
        Get
            Return _qtdViasOrcamento
        End Get
        Set(value As Integer)
            _qtdViasOrcamento = value
        End Set
    End Property
    Public Property QtdEspacoEntreLinhasImpressaoOrcamento() As Integer
        Get
            Return _qtdEspacoEntreLinhasImpressaoOrcamento
        End Get
        Set(value As Integer)
            _qtdEspacoEntreLinhasImpressaoOrcamento = value
        End Set
    End Property

    Public Property AtivaDiretorioImpressaoLocalParaEncomenda() As String
        Get
            Return _AtivaDiretorioImpressaoLocalEncomenda
        End Get
        Set(value As String)
            _AtivaDiretorioImpressaoLocalEncomenda = value
        End Set
    End Property
    Public Property DiretorioImpressaoLocalParaEncomenda() As String
        Get
            Return _DiretorioImpressaoLocalParaEncomenda
        End Get
        Set(value As String)
            _DiretorioImpressaoLocalParaEncomenda = value
        End Set
    End Property

    Public Property cabelhoNaoFiscal_LINHA_1() As String
        Get
            Return _cabelhoNaoFiscal_LINHA_1
        End Get
        Set(value As String)
            _cabelhoNaoFiscal_LINHA_1 = value
        End Set
    End Property
    Public Property cabelhoNaoFiscal_LINHA_2() As String
        Get
            Return _cabelhoNaoFiscal_LINHA_2
        End Get
        Set(value As String)
            _cabelhoNaoFiscal_LINHA_2 = value
        End Set
    End Property
    Public Property cabelhoNaoFiscal_LINHA_3() As String
        Get
            Return _cabelhoNaoFiscal_LINHA_3
        End Get
        Set(value As String)
            _cabelhoNaoFiscal_LINHA_3 = value
        End Set
    End Property
    Public Property cabelhoNaoFiscal_LINHA_4() As String
        Get
            Return _cabelhoNaoFiscal_LINHA_4
        End Get
        Set(value As String)
            _cabelhoNaoFiscal_LINHA_4 = value
        End Set
    End Property
    Public Property rodapeNaoFiscal_LINHA_1() As String
        Get
            Return _rodapeNaoFiscal_LINHA_1
        End Get
        Set(value As String)
            _rodapeNaoFiscal_LINHA_1 = value
        End Set
    End Property
    Public Property rodapeNaoFiscal_LINHA_2() As String
        Get
            Return _rodapeNaoFiscal_LINHA_2
        End Get
        Set(value As String)
            _rodapeNaoFiscal_LINHA_2 = value
        End Set
    End Property
    Public Property rodapeNaoFiscal_LINHA_3() As String
        Get
            Return _rodapeNaoFiscal_LINHA_3
        End Get
        Set(value As String)
            _rodapeNaoFiscal_LINHA_3 = value
        End Set
    End Property
    Public Property rodapeNaoFiscal_LINHA_4() As String
        Get
            Return _rodapeNaoFiscal_LINHA_4
        End Get
        Set(value As String)
            _rodapeNaoFiscal_LINHA_4 = value
        End Set
    End Property
    Public Property FormaPagamentoDINHEIRO() As String
        Get
            Return _formaPagamentoDINHEIRO
        End Get
        Set(value As String)
            _formaPagamentoDINHEIRO = value
        End Set
    End Property
    Public Property FormaPagamentoCREDITO() As String
        Get
            Return _formaPagamentoCREDITO
        End Get
        Set(value As String)
            _formaPagamentoCREDITO = value
        End Set
    End Property
    Public Property FormaPagamentoDEBITO() As String
        Get
            Return _formaPagamentoDEBITO
        End Get
        Set(value As String)
            _formaPagamentoDEBITO = value
        End Set
    End Property

    Public Property FormaPagamentoFIDELIDADE() As String
        Get
            Return _formaPagamentoFIDELIDADE
        End Get
        Set(value As String)
            _formaPagamentoFIDELIDADE = value
        End Set
    End Property

    Public Property MaximoParcelamentoCartaoCredito() As Integer
        Get
            Return _maximoParcelamentoCartaoCredito
        End Get
        Set(value As Integer)
            _maximoParcelamentoCartaoCredito = value
        End Set
    End Property

    Public Property MaximoParcelamentoCartaoFidelidade() As Integer
        Get
            Return _maximoParcelamentoCartaoFidelidade
        End Get
        Set(value As Integer)
            _maximoParcelamentoCartaoFidelidade = value
        End Set
    End Property
    Public Property HabilitaVendedores() As Integer
        Get
            Return _habilitaVendedores
        End Get
        Set(value As Integer)
            _habilitaVendedores = value
        End Set
    End Property

    Public Property HabilitaDescontoPagamento() As Integer
        Get
            Return _HabilitaDescontoPagamento
        End Get
        Set(value As Integer)
            _HabilitaDescontoPagamento = value
        End Set
    End Property
    Public Property EndPointIntegracaoXml() As String
        Get
            Return _endPointIntegracaoXml
        End Get
        Set(value As String)
            _endPointIntegracaoXml = value
        End Set
    End Property
    Public Property EndPointCupom() As String
        Get
            Return _endPointCupom
        End Get
        Set(value As String)
            _endPointCupom = value
        End Set
    End Property
    Public Property EndPointProduto() As String
        Get
            Return _endPointProduto
        End Get
        Set(value As String)
            _endPointProduto = value
        End Set
    End Property

    Public Property EndPointCliente() As String
        Get
            Return _endPointCliente
        End Get
        Set(value As String)
            _endPointCliente = value
        End Set
    End Property


    Public Property EndPointOperador() As String
        Get
            Return _endPointOperador
        End Get
        Set(value As String)
            _endPointOperador = value
        End Set
    End Property
    Public Property EndPointOrcamento() As String
        Get
            Return _endPointOrcamento
        End Get
        Set(value As String)
            _endPointOrcamento = value
        End Set
    End Property
    Public Property EndPointCFE() As String
        Get
            Return _endPointCFE
        End Get
        Set(value As String)
            _endPointCFE = value
        End Set
    End Property
    Public Property EndPointApiGeneral() As String
        Get
            Return _EndPointApiGeneral
        End Get
        Set(value As String)
            _EndPointApiGeneral = value
        End Set
    End Property
    Public Property HabilitaCalculoNCMIBTP() As Integer
        Get
            Return _HabilitaCalculoNCMIBTP
        End Get
        Set(value As Integer)
            _HabilitaCalculoNCMIBTP = value
        End Set
    End Property
    Public Property BalancaCheckout() As String
        Get
            Return _balancaCheckout
        End Get
        Set(value As String)
            _balancaCheckout = value
        End Set
    End Property

    Public Property QtdItensCargaAutomatica() As Integer
        Get
            Return _qtdItensCargaAutomatica
        End Get
        Set(value As Integer)
            _qtdItensCargaAutomatica = value
        End Set
    End Property

    Public Property UltimoIdCadastroClienteEntrega() As Integer
        Get
            Return _UltimoIdCadastroClienteEntrega
        End Get
        Set(value As Integer)
            _UltimoIdCadastroClienteEntrega = value
        End Set
    End Property
    Public Property DesativaSolicitacaoBandeiraCartaoCreditoNoPagamento() As Integer
        Get
            Return _DesativaSolicitacaoBandeiraCartaoCreditoNoPagamento
        End Get
        Set(value As Integer)
            _DesativaSolicitacaoBandeiraCartaoCreditoNoPagamento = value
        End Set
    End Property

    Public Property FixarF3F8AberturaCaixa() As String
        Get
            Return _FixarF3F8AberturaCaixa
        End Get
        Set(value As String)
            _FixarF3F8AberturaCaixa = value
        End Set
    End Property
    Public Property MSSQLServerServidor() As String
        Get
            Return _mssqlServerServidor
        End Get
        Set(value As String)
            _mssqlServerServidor = value
        End Set
    End Property
    Public Property MSSQLServerPorta() As String
        Get
            Return _MSSQLServerPorta
        End Get
        Set(value As String)
            _MSSQLServerPorta = value
        End Set
    End Property
    Public Property MSSQLServerInstancia() As String
        Get
            Return _MSSQLServerInstancia
        End Get
        Set(value As String)
            _MSSQLServerInstancia = value
        End Set
    End Property

    Public Property MSSQLServerUsuario() As String
        Get
            Return _mssqlServerUsuario
        End Get
        Set(value As String)
            _mssqlServerUsuario = value
        End Set
    End Property
    Public Property MSSQLServerSenha() As String
        Get
            Return _mssqlServerSenha
        End Get
        Set(value As String)
            _mssqlServerSenha = value
        End Set
    End Property
    Public Property ContratoFidelidadeAtiva() As String
        Get
            Return _ContratoFidelidadeAtiva
        End Get
        Set(value As String)
            _ContratoFidelidadeAtiva = value
        End Set
    End Property
    Public Property ContratoFidelidadeDadosCredor() As String
        Get
            Return _ContratoFidelidadeDadosCredor
        End Get
        Set(value As String)
            _ContratoFidelidadeDadosCredor = value
        End Set
    End Property

    Public Property QtdPagina() As Integer
        Get
            Return _qtdPagina
        End Get
        Set(value As Integer)
            _qtdPagina = value
        End Set
    End Property
    Public Property ObrigaSelecionarClienteTrocaQdoGeraSaldo() As String
        Get
            Return _obrigaSelecionarClienteTrocaQdoGeraSaldo
        End Get
        Set(value As String)
            _obrigaSelecionarClienteTrocaQdoGeraSaldo = value
        End Set
    End Property

    Public Property AtivaSenhaExclusaoVenda() As String
        Get
            Return _ativaSenhaExclusaoVenda
        End Get
        Set(value As String)
            _ativaSenhaExclusaoVenda = value
        End Set
    End Property
    Public Property LimiteDescontoMaximo() As Double
        Get
            Return _limiteDescontoMaximo
        End Get
        Set(value As Double)
            _limiteDescontoMaximo = value
        End Set
    End Property
    Public Property IdCidadePadraoCadastroCliente() As Integer
        Get
            Return _idCidadePadraoCadastroCliente
        End Get
        Set(value As Integer)
            _idCidadePadraoCadastroCliente = value
        End Set
    End Property
    Public Property IdUFPadraoCadastroCliente() As Integer
        Get
            Return _idUFPadraoCadastroCliente
        End Get
        Set(value As Integer)
            _idUFPadraoCadastroCliente = value
        End Set
    End Property
    Public Property SatFiscalVersaoDadosEnt() As String
        Get
            Return _SatFiscalVersaoDadosEnt
        End Get
        Set(value As String)
            _SatFiscalVersaoDadosEnt = value
        End Set
    End Property
    Public Property SatFiscalEmitenteCNPJ() As String
        Get
            Return _SatFiscalEmitenteCNPJ
        End Get
        Set(value As String)
            _SatFiscalEmitenteCNPJ = value
        End Set
    End Property
    Public Property SatFiscalEmitenteIE() As String
        Get
            Return _SatFiscalEmitenteIE
        End Get
        Set(value As String)
            _SatFiscalEmitenteIE = value
        End Set
    End Property
    Public Property SatFiscalRegraCalculoValorBrutoDosProdutos() As String
        Get
            Return _SatFiscalRegraCalculoValorBrutoDosProdutos
        End Get
        Set(value As String)
            _SatFiscalRegraCalculoValorBrutoDosProdutos = value
        End Set
    End Property
    Public Property SatFiscalEmitenteFantasia() As String
        Get
            Return _SatFiscalEmitenteFantasia
        End Get
        Set(value As String)
            _SatFiscalEmitenteFantasia = value
        End Set
    End Property
    Public Property SatFiscalNumeroSerieEquipamento() As String
        Get
            Return _SatFiscalNumeroSerieEquipamento
        End Get
        Set(value As String)
            _SatFiscalNumeroSerieEquipamento = value
        End Set
    End Property
    Public Property SatFiscalCodigoAtivacao() As String
        Get
            Return _SatFiscalCodigoAtivacao
        End Get
        Set(value As String)
            _SatFiscalCodigoAtivacao = value
        End Set
    End Property
    Public Property SatFiscalUltimaSessaoControle() As Integer
        Get
            Return _SatFiscalUltimaSessaoControle
        End Get
        Set(value As Integer)
            _SatFiscalUltimaSessaoControle = value
        End Set
    End Property
    Public Property UltimoCupomTicket() As Integer
        Get
            Return _UltimoCupomTicket
        End Get
        Set(value As Integer)
            _UltimoCupomTicket = value
        End Set
    End Property

    Public Property SatFiscalAtualizacaoNumeroCupom() As Integer
        Get
            Return _SatFiscalAtualizacaoNumeroCupom
        End Get
        Set(value As Integer)
            _SatFiscalAtualizacaoNumeroCupom = value
        End Set
    End Property
    Public Property SatFiscalCNPJSoftwareHouse() As String
        Get
            Return _SatFiscalCNPJSoftwareHouse
        End Get
        Set(value As String)
            _SatFiscalCNPJSoftwareHouse = value
        End Set
    End Property
    Public Property SatFiscalSignACSoftwareHouse() As String
        Get
            Return _SatFiscalSignACSoftwareHouse
        End Get
        Set(value As String)
            _SatFiscalSignACSoftwareHouse = value
        End Set
    End Property
    Public Property SatFiscalEmpresaOptantePeloSimples() As Integer
        Get
            Return _SatFiscalEmpresaOptantePeloSimples
        End Get
        Set(value As Integer)
            _SatFiscalEmpresaOptantePeloSimples = value
        End Set
    End Property
    Public Property AtivaPIS_COFINS_SimplesNacional() As String
        Get
            Return _ativaPIS_COFINS_SimplesNacional
        End Get
        Set(value As String)
            _ativaPIS_COFINS_SimplesNacional = value
        End Set
    End Property
    Public Property VersaoNFCe() As String
        Get
            Return _VersaoNFCe
        End Get
        Set(value As String)
            _VersaoNFCe = value
        End Set
    End Property
    Public Property BalancaCheckoutAtiva() As String
        Get
            Return _BalancaCheckoutAtiva
        End Get
        Set(value As String)
            _BalancaCheckoutAtiva = value
        End Set
    End Property
    Public Property BalancaCheckoutPorta() As String
        Get
            Return _BalancaCheckoutPorta
        End Get
        Set(value As String)
            _BalancaCheckoutPorta = value
        End Set
    End Property
    Public Property BalancaCheckoutBoundRate() As String
        Get
            Return _BalancaCheckoutBoundRate
        End Get
        Set(value As String)
            _BalancaCheckoutBoundRate = value
        End Set
    End Property
    Public Property BalancaCheckoutQtdBits() As String
        Get
            Return _balancaQtdBits
        End Get
        Set(value As String)
            _balancaQtdBits = value
        End Set
    End Property
    Public Property BalancaCheckoutVelocidadeLeitura() As String
        Get
            Return _BalancaCheckoutVelocidadeLeitura
        End Get
        Set(value As String)
            _BalancaCheckoutVelocidadeLeitura = value
        End Set
    End Property
    Public Property TempoSincronizador() As Integer
        Get
            Return _tempoSincronizador
        End Get
        Set(value As Integer)
            _tempoSincronizador = value
        End Set
    End Property
    Public Property SQLLocalouRede() As String
        Get
            Return _sqlLocalouRede
        End Get
        Set(value As String)
            _sqlLocalouRede = value
        End Set
    End Property

    Public Property URLApiErp() As String
        Get
            Return _urlApiErp
        End Get
        Set(value As String)
            _urlApiErp = value
        End Set
    End Property
    Public Property ClientKeyErp() As String
        Get
            Return _clientKeyErp
        End Get
        Set(value As String)
            _clientKeyErp = value
        End Set
    End Property
    Private _habilitaPerguntaWppNfce As Boolean
    Public Property HabilitaPerguntaWppNfce() As Boolean
        Get
            Return _habilitaPerguntaWppNfce
        End Get
        Set(value As Boolean)
            _habilitaPerguntaWppNfce = value
        End Set
    End Property
    Private _HabilitaPerguntaEmailNfce As Boolean
    Public Property HabilitaPerguntaEmailNfce() As Boolean
        Get
            Return _HabilitaPerguntaEmailNfce
        End Get
        Set(value As Boolean)
            _HabilitaPerguntaEmailNfce = value
        End Set
    End Property
    ''' <summary>
    ''' Set to 1 by listaConfiguracoesPDV whenever the settings file existed when it was read, even
    ''' if reading it failed; it stays 0 when the file was absent, so a caller can tell a first run
    ''' from a damaged file by also checking IdOrganizacao.
    ''' </summary>
    Private _arquivoExistente As Integer
    Public Property ArquivoExistente() As Integer
        Get
            Return _arquivoExistente
        End Get
        Set(value As Integer)
            _arquivoExistente = value
        End Set
    End Property
    ''' <summary>
    ''' Each public method in this class that simply returns a private twin behaves exactly like
    ''' that twin; the private bodies hold the logic.
    ''' </summary>
    Public Function listaConfiguracoesPDV() As configuracoesPDV
        Return listaConfiguracoesPDVPrivate()
    End Function

    ''' <summary>
    ''' Builds a fresh settings object on every call: it reads the file when present, otherwise
    ''' keeps the defaults, then applies the fill-ins below in a fixed order and returns that
    ''' object. Callers each hold their own copy, so changing one does not change the file or other
    ''' copies until atualizaXml runs.
    ''' </summary>
    Private Function listaConfiguracoesPDVPrivate() As configuracoesPDV
        ' Starting from a new instance means a missing or unreadable file still yields an object
        ' with every field at its type default.
        Dim configPDV As frente_caixa.configuracoesPDV = New frente_caixa.configuracoesPDV
        Dim sucess As Boolean = False
        If System.IO.File.Exists(caminhoXmlConfiguracoes) Then
            ' The reader is opened before the Try, so a file that exists but cannot be opened
            ' raises to the caller instead of being logged.
            Dim reader As New System.IO.StreamReader(caminhoXmlConfiguracoes)
            Try
                Dim x As XmlSerializer = New XmlSerializer(configPDV.GetType)
                ' Deserialize returns a new object, replacing the fresh instance only when the
                ' whole document parses; on an exception the fresh instance stays in configPDV.
                configPDV = CType(x.Deserialize(reader), frente_caixa.configuracoesPDV)
            Catch ex As Exception
                ' After a failed read the identifiers are zero and the error goes to the daily
                ' log; the defaults below are still applied, so the caller receives a usable
                ' object rather than an exception.
                configPDV.IdOrganizacao = 0
                configPDV.IdFilial = 0
                gravaLogLocal("ERRO AO LISTAR AS CONFIGURAÇÕES DO PDV" & vbNewLine & ex.ToString)
            Finally
                ' Runs on both success and failure, which is why ArquivoExistente is 1 for any
                ' file that existed, readable or not.
                configPDV.ArquivoExistente = 1
                reader.Dispose()
                reader.Close()
            End Try
        Else
            ' No file: both identifiers stay zero and ArquivoExistente stays 0.
            configPDV.IdOrganizacao = 0
            configPDV.IdFilial = 0
        End If
        ' Only a missing element gives Nothing; an element present but empty deserializes as ""
        ' and is kept as "", not replaced by "TICKET".
        If configPDV.NomeImpressoraFiscal Is Nothing Then
            configPDV.NomeImpressoraFiscal = "TICKET"
        End If
        If configPDV.NomeImpressoraNAOFiscal Is Nothing Then
            configPDV.NomeImpressoraNAOFiscal = "TICKET"
        End If
        If configPDV.ImpressoraReciboContasReceber Is Nothing Then
            configPDV.ImpressoraReciboContasReceber = "TICKET"
        End If
        ' Same rule for the three endpoints: a value stored in the file, even empty, wins over
        ' these built-in addresses.
        If configPDV.EndPointApiGeneral Is Nothing Then
            configPDV.EndPointApiGeneral = "http://erp.example/webservice/ApiGeneral.asmx"
        End If
        If configPDV.EndPointIntegracaoXml Is Nothing Then
            configPDV.EndPointIntegracaoXml = "http://erp.example/webservice/IntegracaoAssinadorXml.asmx"
        End If
        If configPDV.EndPointOrcamento Is Nothing Then
            configPDV.EndPointOrcamento = "http://erp.example/webservice/orcamento.asmx"
        End If
        ' QtdPagina is an Integer, so the value tested here is always a number; the practical rule
        ' is the inner test. Example: 0 (absent element) or -5 becomes 100, while 50 stays 50.
        If Not IsNumeric(configPDV.QtdPagina) Then
            configPDV.QtdPagina = 100
        Else
            If configPDV.QtdPagina <= 0 Then
                configPDV.QtdPagina = 100
            End If
        End If
        ' Under Option Compare Text the test also matches "pausa_por_item" in lower case; the
        ' mapped value is then written in upper case.
        If configPDV.AtivaRegistroDiretoDoItem = "0" Then
            configPDV.AtivaRegistroDiretoDoItem = "NAO"
        ElseIf configPDV.AtivaRegistroDiretoDoItem = "PAUSA_POR_ITEM" Then
            configPDV.AtivaRegistroDiretoDoItem = "SIM_COM_PAUSA_POR_ITEM_APENAS_QTD"
        End If
        Return configPDV
    End Function

    ''' <summary>
    ''' Returns 1 when the file was written and -1 when serialization or the copy failed; the
    ''' failure is logged, not raised.
    ''' </summary>
    Public Function atualizaXml(configPDV As frente_caixa.configuracoesPDV) As Integer
        Return atualizaXmlPrivate(configPDV)
    End Function

    ''' <summary>
    ''' Serializes the object passed in, not this instance, but writes it to this instance's path;
    ''' both paths are normally the same file name in the program folder.
    ''' </summary>
    Private Function atualizaXmlPrivate(configPDV As frente_caixa.configuracoesPDV) As Integer
        Dim sucess As Integer = 0
        ' The XML is written to a temporary file first and copied over the existing file only
        ' after serialization succeeds. If Serialize throws, the existing file is kept as it was.
        Dim caminhoDestino As String = caminhoXmlConfiguracoes
        Dim caminhoTemp As String = caminhoDestino & ".tmp"
        ' The caller's path is saved so the Finally block can put it back after it is cleared for
        ' serialization.
        Dim caminhoOriginal As String = configPDV.caminhoXmlConfiguracoes
        ' The temporary file sits beside the real one with ".tmp" appended; the writer is created
        ' before the Try, so a failure to create it reaches the caller without the -1 result.
        Dim file As New System.IO.StreamWriter(caminhoTemp)
        Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        Try
            ' caminhoXmlConfiguracoes is a public field, and XmlSerializer does not honour
            ' NonSerialized, so without this line the path would be written to the file. A field
            ' left as Nothing is omitted. The path of the object passed in is restored afterwards.
            configPDV.caminhoXmlConfiguracoes = Nothing
            Dim x As XmlSerializer = New XmlSerializer(configPDV.GetType)
            ' Writes the whole object into the temporary file; the real file is untouched until
            ' this finishes.
            x.Serialize(file, configPDV)
            file.Close()
            ' The copy overwrites the existing settings file in one call, and only after the
            ' temporary file has been closed and fully written.
            System.IO.File.Copy(caminhoTemp, caminhoDestino, True)
            sucess = 1
        Catch ex As Exception
            ' On any failure the result is -1 and the exception text is appended to the daily
            ' error log.
            sucess = -1
            gravaLogLocal("ERRO AO GRAVAR AS CONFIGURAÇÕES DO PDV" & vbNewLine & ex.ToString)
        Finally
            ' Restores the caller's path on every path out, so the object passed in keeps working
            ' for later loads and saves.
            configPDV.caminhoXmlConfiguracoes = caminhoOriginal
            file.Close()
            file.Dispose()
            ' The temporary file is removed whether the save worked or not; after a success the
            ' settings live only in the destination file.
            System.IO.File.Delete(caminhoTemp)
        End Try
        Return sucess
    End Function
    ''' <summary>
    ''' Returns the first IPv4 address of this machine or "" when none can be found.
    ''' </summary>
    Public Function GetIPv4Address() As String
        Return GetIPv4AddressPrivate()
    End Function
    Private Function GetIPv4AddressPrivate() As String
        Dim IPAdd As String = ""
        Try
            ' Resolving the machine's own host name yields every address DNS lists for it, IPv4
            ' and IPv6 mixed.
            Dim localIPs() As IPAddress = Dns.GetHostEntry(Dns.GetHostName).AddressList
            ' The filter keeps only IPv4 addresses. The first one DNS lists is returned. If no
            ' address is left, First throws and "" is returned.
            IPAdd = localIPs.Where(Function(a) a.AddressFamily = AddressFamily.InterNetwork AndAlso Not a.IsIPv6LinkLocal AndAlso Not a.IsIPv6Multicast AndAlso Not a.IsIPv6SiteLocal).First().ToString()
        Catch ex As Exception
            IPAdd = ""
        End Try
        Return IPAdd
    End Function
    ''' <summary>
    ''' Returns the physical address of the first network interface as hexadecimal digits with no
    ''' separators, such as "001A2B3C4D5E".
    ''' </summary>
    Public Function GetMacAddress() As String
        Return GetMacAddressPrivate()
    End Function
    Private Function GetMacAddressPrivate() As String
        Dim networkInterfaces() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        ' The interface chosen is whichever the operating system lists first; restauraConfig uses
        ' this text as the key for downloading settings, so the key depends on that order.
        Return networkInterfaces(0).GetPhysicalAddress.ToString
    End Function

    ''' <summary>
    ''' Returns the next unused SAT session number as six zero-padded digits and records it so it is
    ''' not handed out again.
    ''' </summary>
    Public Function geraNumeroSessaoSatFiscal() As String
        Return geraNumeroSessaoSatFiscalPrivate()
    End Function
    Private Function geraNumeroSessaoSatFiscalPrivate() As String
        ' The counter lives on the open "principal" form and is shared by every call; if that form
        ' is not open, OpenForms returns Nothing and the member access below throws.
        Dim ecfMain As principal = CType(Application.OpenForms("principal"), frente_caixa.principal)
        Dim bd As New BancoDeDados
        ' Steps past every number the database reports as already used. Example: counter at 41
        ' with 41 and 42 recorded, the loop stops at 43.
        While bd.verificaSessaoSatJaGerado(ecfMain.numeroUltimaSessaoSAT) > 0
            ecfMain.numeroUltimaSessaoSAT += 1
        End While
        ' Recording before returning makes the next call see this number as used and move on to
        ' the following one.
        bd.gravaHistoricoSessaoSat(ecfMain.numeroUltimaSessaoSAT)
        ' With the example above the result is "000043"; numbers under six digits are padded with
        ' leading zeros.
        Return ecfMain.numeroUltimaSessaoSAT.ToString("000000")
    End Function

    ''' <summary>
    ''' Keeps only ASCII letters, digits and spaces, dropping everything else, accented letters
    ''' included. Example: "São Paulo-SP" gives "So PauloSP".
    ''' </summary>
    Public Shared Function TiraCaracterEspecial(valor As String) As String
        Dim retorno As New StringBuilder()
        For Each caracter As Char In valor.ToCharArray()
            ' Each character is tested alone against the pattern, so the anchors and the plus only
            ' accept that one character.
            If Regex.IsMatch(caracter.ToString(), "^[a-zA-Z0-9 ]+$") Then
                retorno.Append(caracter)
            End If
        Next
        Return retorno.ToString()
    End Function
    ''' <summary>
    ''' Returns text reduced to upper-case letters without accents, decimal digits and spaces, with
    ''' outer spaces trimmed.
    ''' </summary>
    Public Shared Function limpaStringTotalAcentosEspacos(str As String) As String
        str = Regex.Replace(str, "[^a-zA-Z0-9\s] ", "")
        str = Trim(str)
        ' Decomposition form KD splits an accented letter into its base letter and a separate
        ' combining mark, so "Ç" becomes "C" followed by a mark that the filter below drops.
        Dim normalizeStr As String = str.Normalize(System.Text.NormalizationForm.FormKD)
        Dim onlyInternalSpacesStr As New System.Text.StringBuilder()

        For i As Integer = 0 To normalizeStr.Length - 1
            ' Only space separators, upper-case letters and decimal digits are appended;
            ' lower-case letters, punctuation and combining marks are dropped. Example: "AÇÃO 12"
            ' gives "ACAO 12", while "ação" gives "".
            Select Case System.Globalization.CharUnicodeInfo.GetUnicodeCategory(normalizeStr(i))
                Case System.Globalization.UnicodeCategory.SpaceSeparator,
                     System.Globalization.UnicodeCategory.UppercaseLetter,
                     System.Globalization.UnicodeCategory.DecimalDigitNumber
                    onlyInternalSpacesStr.Append(normalizeStr(i))
            End Select
        Next
        ' Trimmed again because dropping characters at either end can leave leading or trailing
        ' spaces.
        str = Trim(onlyInternalSpacesStr.ToString)
        Return str
    End Function
    ''' <summary>
    ''' Returns a String with two decimal places at most. The settings file is read again on every
    ''' call, so a change saved with atualizaXml takes effect on the next call without a restart.
    ''' </summary>
    Public Shared Function truncaValor(v As Decimal)
        Dim truncaDecimal As Boolean = True
        Dim configPdvAux As New configuracoesPDV
        configPdvAux = configPdvAux.listaConfiguracoesPDV()
        ' Under Option Compare Text, "t" also selects truncation; any other value, including an
        ' absent setting, selects rounding.
        If configPdvAux.SatFiscalRegraCalculoValorBrutoDosProdutos = "T" Then
            truncaDecimal = True
        Else
            truncaDecimal = False
        End If
        If truncaDecimal Then
            ' Truncation uses the decimal separator of the current culture. The sign is kept, as
            ' in FormatNumber. With a comma culture, 12.3456 gives "12,34"
            ' truncated and "12,35" rounded, and -5.678 gives "-5,67". A single decimal stays
            ' single: 12.5 gives "12,5". No digit grouping is added here, unlike FormatNumber,
            ' which follows the regional settings.
            Dim pvTot As Decimal = v
            Dim sep As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ' A value whose text has no decimal separator, such as a whole 12, skips the split and
            ' is formatted by FormatNumber as "12,00" in a comma culture.
            If Not pvTot.ToString.LastIndexOf(sep) < 0 Then
                Dim a() = pvTot.ToString.Split(New String() {sep}, StringSplitOptions.None)
                ' Keeps the integer part as written and at most the first two characters after the
                ' separator, so no rounding happens here.
                Return a(0) & sep & Mid(a(1).ToString, 1, 2)
            Else
                ' Rounding to two places is left to FormatNumber in this branch and the next one.
                Return FormatNumber(v, 2)
            End If
        Else
            Return FormatNumber(v, 2)
        End If

    End Function
    ''' <summary>
    ''' Writes one file per day, appended to on each call. A failure is appended to the
    ''' logIntegracaoERP text of the "principal" form. If that form is not open, the failure is
    ''' dropped.
    ''' </summary>
    Public Shared Sub gravaLogLocal(msg As String)
        ' Each entry ends with a row of equals signs and a blank line, so entries in the same file
        ' stay apart.
        msg &= vbNewLine & "========================================================="
        msg &= vbNewLine
        Try

            ' The folder sits under the program folder and is created on first use;
            ' limpaLog_e_ArquivosTemporarios deletes it with everything in it.
            Dim pasta As String = AppDomain.CurrentDomain.BaseDirectory & "LOG_ERROS\"
            If Not Directory.Exists(pasta) Then
                Directory.CreateDirectory(pasta)
            End If
            ' The date in the name is day, month, year, so all entries of one day go to one file.
            Dim arquivo As String = pasta & "LOG_ERROS_" & Date.Now.ToString("ddMMyyyy") & ".txt"
            If Not File.Exists(arquivo) Then
                File.CreateText(arquivo).Dispose()
            End If
            ' Opened in append mode, so each call adds to the end and earlier entries of the day
            ' are kept.
            Dim write As StreamWriter = New StreamWriter(arquivo, True)
            write.Write(Date.Now & " ::  " & msg)
            write.Close()
            write.Dispose()
        Catch ex As Exception
            ' A failure while logging is not raised to the caller; it is added to the form's
            ' integration text instead.
            Dim frmLog = CType(Application.OpenForms("principal"), frente_caixa.principal)
            If frmLog IsNot Nothing Then
                frmLog.logIntegracaoERP &= "ERRO AO GRAVAR LOG:" & vbNewLine & ex.ToString
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Appends a message to a per-day file under LOG_SAT_REDE whose name starts with the given file
    ''' name up to its first dot.
    ''' </summary>
    Public Shared Sub gravaLogRetornoSATREDE(nomeArquivo As String, msg As String)
        msg &= vbNewLine & "========================================================="
        msg &= vbNewLine
        Try

            Dim pasta As String = AppDomain.CurrentDomain.BaseDirectory & "LOG_SAT_REDE\"
            If Not Directory.Exists(pasta) Then
                Directory.CreateDirectory(pasta)
            End If
            ' Example: "venda.xml" on a day written as 05032024 would give "venda_05032024.txt"; a
            ' name without a dot is used whole.
            Dim arquivo As String = pasta & nomeArquivo.Split(".")(0) & "_" & Date.Now.ToString("ddMMyyyy") & ".txt"
            If Not File.Exists(arquivo) Then
                File.CreateText(arquivo).Dispose()
            End If
            Dim write As StreamWriter = New StreamWriter(arquivo, True)
            write.Write(Date.Now & " ::  " & msg)
            write.Close()
            write.Dispose()
        Catch ex As Exception
            ' A failure here is appended to the "principal" form's integration text rather than
            ' raised.
            CType(Application.OpenForms("principal"), frente_caixa.principal).logIntegracaoERP &= "ERRO AO GRAVAR LOG DO SAT EM REDE:" & vbNewLine & ex.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Deletes four working folders under the program folder, with all their files and subfolders:
    ''' both log folders, the temporary receipt folder and the barcode folder. The log routines
    ''' recreate their folders on the next write; exceptions from Delete are not caught here and
    ''' reach the caller.
    ''' </summary>
    Public Shared Sub limpaLog_e_ArquivosTemporarios()
        Dim pasta As String = AppDomain.CurrentDomain.BaseDirectory & "LOG_SAT_REDE\"
        If Directory.Exists(pasta) Then
            ' Passing True deletes the folder's contents recursively; without it Delete throws on
            ' a folder that is not empty.
            Directory.Delete(pasta, True)
        End If

        pasta = AppDomain.CurrentDomain.BaseDirectory & "LOG_ERROS\"
        If Directory.Exists(pasta) Then
            Directory.Delete(pasta, True)
        End If

        pasta = AppDomain.CurrentDomain.BaseDirectory & "TEMP_CUPONS_CFE\"
        If Directory.Exists(pasta) Then
            Directory.Delete(pasta, True)
        End If

        pasta = AppDomain.CurrentDomain.BaseDirectory & "BarCodes\"
        If Directory.Exists(pasta) Then
            Directory.Delete(pasta, True)
        End If

    End Sub

    ''' <summary>
    ''' Declares the Windows call that brings a window to the front; only AtivaFocuApp uses it.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SetForegroundWindow")>
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Brings the given form to the front and gives it keyboard focus when none of its controls
    ''' holds it; does nothing for Nothing.
    ''' </summary>
    Public Shared Sub AtivaFocuApp(ByVal form As Form)
        Try
            If form IsNot Nothing AndAlso form.Handle <> IntPtr.Zero Then
                SetForegroundWindow(form.Handle)
                ' The window takes the keyboard when none of its fields has it, as SetForegroundWindow gives it on
                ' Windows; under Mono the keys would reach no control after a dialog (principal with no field shown).
                If Not form.ContainsFocus Then form.Focus()
            End If
        Catch ex As Exception
            ' Any error is written to the daily error log, so a focus problem never interrupts the
            ' caller.
            gravaLogLocal(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns only the digits of the text, in order. Splitting on every non-digit and joining the
    ''' pieces with no separator gives, for example, "(11) 98765-4321" as "11987654321".
    ''' </summary>
    Public Shared Function ExtractNumbers(expr As String) As String
        Return String.Join(Nothing, System.Text.RegularExpressions.Regex.Split(expr, "[^\d]"))
    End Function

    ''' <summary>
    ''' Ensures the database exists, creates and updates its tables, shows the result in a message
    ''' box and returns the same text; on an exception it returns the exception text without a box.
    ''' </summary>
    Public Function atualizaCriaBD(localBD As String, servidor As String, instancia As String, usuarioServidor As String, senhaServidor As String, portaServidor As String) As String
        Dim retorno As String = ""
        Try
            ' s is 1 when the database already existed or was just created, -1 when localBD is
            ' neither "REDE" nor "LOCAL" (case ignored), and stays 0 when creation failed, which
            ' skips the table step.
            Dim s As Integer
            'ini cria banco
            If localBD = "REDE" Then
                ' A connection failure in the check reads as a missing database, so this branch
                ' then tries CREATE DATABASE, which shows its own error box on failure.
                If Not CheckDatabaseExistsSQLREDE(servidor, instancia, usuarioServidor, senhaServidor, portaServidor) Then
                    If CreateDatabaseSQLREDE(servidor, instancia, usuarioServidor, senhaServidor, portaServidor) > 0 Then
                        s = 1
                        retorno = "Banco de dados em rede criado com sucesso!"
                        retorno &= vbNewLine
                    End If
                Else
                    s = 1
                End If
            ElseIf localBD = "LOCAL" Then
                If Not CheckDatabaseExistsSQLLOCAL() Then
                    If CreateDatabaseSQLLOCAL() > 0 Then
                        s = 1
                        retorno = "Banco de dados local criado com sucesso!"
                        retorno &= vbNewLine
                    End If
                Else
                    s = 1
                End If
            Else
                ' With an unknown location no database or table work is attempted, and this text
                ' alone is shown and returned.
                s = -1
                retorno = "Local do Banco de Dados Não Definido"
            End If
            'fim cria banco
            'começa cria tabelas e atualiza
            If s > 0 Then
                ' Tables are created first and then updated, and both steps run even if the first
                ' reports an error; each adds its own line to the result.
                Dim bd As New BancoDeDados

                ' Example: an existing local database with both steps working returns "Tabelas
                ' Criadas com Sucesso", a line break, then "Tabelas Atualizadas com Sucesso".
                If bd.criaTabelas(localBD, servidor, instancia, usuarioServidor, senhaServidor, portaServidor) > 0 Then
                    retorno &= "Tabelas Criadas com Sucesso"
                Else
                    retorno &= "Erro ao criar tabelas"
                End If
                retorno &= vbNewLine
                ' The same connection values passed in reach the update step, so it works on the
                ' database chosen above.
                If bd.atualizaTabelas(localBD, servidor, instancia, usuarioServidor, senhaServidor, portaServidor) > 0 Then
                    retorno &= "Tabelas Atualizadas com Sucesso"
                Else
                    retorno &= "Erro ao atualizar tabelas"
                End If
            End If
            'termina cria tabelas
            If Not retorno = "" Then
                ' When creation failed, retorno is "" and no box appears here; the failing method
                ' has already shown its own error.
                MsgBox(retorno, MsgBoxStyle.Information, "")
            End If
        Catch ex As Exception
            ' The exception text replaces any partial result, so the caller cannot tell which step
            ' failed.
            retorno = ex.ToString
        End Try
        Return retorno
    End Function
    ''' <summary>
    ''' Returns True only when a database with the fixed name is listed in the server's master
    ''' catalogue; any error shows a message box and returns False.
    ''' </summary>
    Private Function CheckDatabaseExistsSQLREDE(servidor As String, instancia As String, usuario As String, senha As String, porta As String) As Boolean
        Dim dbExiste As Boolean = False
        ' Connects to the master database with SQL Server login credentials; the port, when not
        ' empty, is joined to the server name with a comma.
        Dim stdados As String = "Data Source=" & servidor & IIf(porta <> "", "," & porta, "") & "\" & instancia & ";Initial Catalog=master;uid=" & usuario & ";pwd=" & senha
        Try
            ' The database name is fixed in the text of the query, matching the name
            ' CreateDatabaseSQLREDE uses.
            Dim sSql As String = "SELECT * FROM master.dbo.sysdatabases WHERE name ='" & "fcx_evvivo" & "'"
            ' CONEXÃO
            Using sqlConn As New SqlClient.SqlConnection(stdados)
                sqlConn.Open()
                Using sqlCmd As New System.Data.SqlClient.SqlCommand(sSql, sqlConn)
                    Using rdr As System.Data.SqlClient.SqlDataReader = sqlCmd.ExecuteReader()
                        ' A returned row is enough; its columns are never read.
                        dbExiste = rdr.HasRows
                    End Using
                End Using
                sqlConn.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "")
        End Try
        Return dbExiste
    End Function
    ''' <summary>
    ''' Creates the database with the fixed name on the given server. Returns 1 on success and 0 on
    ''' failure, since retorno keeps its default when the command throws; the error is shown in a
    ''' message box.
    ''' </summary>
    Public Function CreateDatabaseSQLREDE(servidor As String, instancia As String, usuario As String, senha As String, porta As String) As Integer
        Dim stdados As String = "Data Source=" & servidor & IIf(porta <> "", "," & porta, "") & "\" & instancia & ";Initial Catalog=master;uid=" & usuario & ";pwd=" & senha
        Dim oConn As New SqlClient.SqlConnection(stdados)
        Dim retorno As Integer
        Try
            Dim sSql As String = "CREATE DATABASE fcx_evvivo"
            Dim sqlComm As System.Data.SqlClient.SqlCommand
            sqlComm = New System.Data.SqlClient.SqlCommand(sSql, oConn)
            oConn.Open()
            sqlComm.ExecuteNonQuery()
            retorno = 1
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "")
        Finally
            ' The connection is closed whether the command worked or not.
            oConn.Close()
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Returns True only when both the "dados" folder and the data file inside it exist; the log
    ''' file is not checked.
    ''' </summary>
    Public Function CheckDatabaseExistsSQLLOCAL() As Boolean
        Dim dbExiste As Boolean = False
        Dim arquivoDados As String = AppDomain.CurrentDomain.BaseDirectory & "dados\dados.mdf"
        If Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "dados") Then
            dbExiste = File.Exists(arquivoDados)
        End If
        Return dbExiste
    End Function
    ''' <summary>
    ''' Creates the local database by copying the template data and log files from "bd_novo" into
    ''' "dados". Returns 1 on success and -1 on failure, after showing the error in a message box.
    ''' </summary>
    Public Function CreateDatabaseSQLLOCAL()
        Dim retorno As Integer
        Try

            Dim arquivoDadosSrc As String = AppDomain.CurrentDomain.BaseDirectory & "bd_novo\dados.mdf"
            Dim arquivoLogDadosSrc As String = AppDomain.CurrentDomain.BaseDirectory & "bd_novo\dados_log.ldf"

            Dim pAux As String = AppDomain.CurrentDomain.BaseDirectory & "dados\"
            If Not Directory.Exists(pAux) Then
                Directory.CreateDirectory(pAux)
            End If
            ' File.Copy does not overwrite here, so a target file that already exists makes it
            ' throw, and -1 is returned.
            File.Copy(arquivoDadosSrc, AppDomain.CurrentDomain.BaseDirectory & "dados\dados.mdf")
            File.Copy(arquivoLogDadosSrc, AppDomain.CurrentDomain.BaseDirectory & "dados\dados_log.ldf")
            retorno = 1
        Catch ex As Exception
            retorno = -1
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "")
        End Try
        Return retorno
    End Function
    ''' <summary>
    ''' Fetches the last settings saved for this machine from the receipt web service, writes them
    ''' over the local settings file and reloads them into the main form; always returns "".
    ''' </summary>
    Public Function restauraConfig()
        Return restauraConfigPrivate()
    End Function
    Private Function restauraConfigPrivate()
        Dim retorno As String = ""
        Try
            ' The service client is built from its default configuration, so the address it calls
            ' is not taken from the endpoint properties of this class.
            Dim ci As New ServiceReferenceCupom.cupomSoapClient
            Dim macAddress As String = GetMacAddress()

            ' The MAC address from GetMacAddress is the key the service uses to find this
            ' terminal's settings.
            Dim resposta As String = ci.downloadUltimoConfigCaixa(macAddress)
            ' An empty reply changes nothing: the current file and the form's settings stay as
            ' they were.
            If resposta <> "" Then
                ' The reply is parsed before the old file is deleted. If LoadXml throws, the
                ' current settings file is kept.
                Dim doc As New System.Xml.XmlDocument()
                doc.LoadXml(resposta)
                If System.IO.File.Exists(caminhoXmlConfiguracoes) Then
                    System.IO.File.Delete(caminhoXmlConfiguracoes)
                End If
                ' The document is saved as received; if its elements do not match this class, the
                ' reload below falls back to defaults with zero identifiers.
                doc.Save(caminhoXmlConfiguracoes)
                Dim frmConfig = CType(Application.OpenForms("principal"), principal)
                ' The "principal" form must be open, or this line throws and the error appears in
                ' the message box below after the file has already been replaced.
                frmConfig.configPDV = listaConfiguracoesPDV()
            End If
        Catch ex As Exception
            ' Only the exception message is shown; nothing is logged and nothing is returned to
            ' the caller beyond "".
            MsgBox(ex.Message, MsgBoxStyle.Critical, "")
        End Try
        ' retorno is never changed in this method, so the caller learns of a failure only through
        ' the message box.
        Return retorno
    End Function
End Class
