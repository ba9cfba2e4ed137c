using System;
using System.Collections.Generic;

namespace IntegracaoApiErp
{
    #pragma warning disable // Disable all warnings

    #region Models

    /// <summary>
    /// Os parâmetros de atualização da filial.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class AtualizarFilialInput 
    {
        /// <summary>
        /// Nome para ser usado nos documentos fiscais. Caso seja deixado em branco para as os campos RazaoSocial e NomeFantasia, será usado o NomeIdentificacao.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("razaoSocial", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string RazaoSocial { get; set; }
    
        /// <summary>
        /// Nome Fantasia da filial.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("nomeFantasia", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string NomeFantasia { get; set; }
    
        /// <summary>
        /// Nome que será usado para identificar a unidade dos gerentes no sistema.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("nomeIdentificacao", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string NomeIdentificacao { get; set; }
    
        /// <summary>
        /// CNPJ da unidade.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("cnpj", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string Cnpj { get; set; }
    
        /// <summary>
        /// Inscrição Estadual da unidade.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("ie", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string Ie { get; set; }
    
        /// <summary>
        /// Inscrição Municipal da unidade.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("im", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Im { get; set; }
    
        /// <summary>
        /// Telefone principal da filial.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("fone", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Fone { get; set; }
    
        /// <summary>
        /// Celular principal da filial.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("celular", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Celular { get; set; }
    
        /// <summary>
        /// E-mail principal de para recebimento de documentos fiscais referente as movimentações da unidade.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("emailDocs", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string EmailDocs { get; set; }
    
        /// <summary>
        /// E-mail principal de para recebimento de contatos da unidade.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("emailContato", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string EmailContato { get; set; }
    
        /// <summary>
        /// E-mail do contador da empresa.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("emailContador", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string EmailContador { get; set; }
    
        /// <summary>
        /// CPF do contador ou número de inscrição no conselho profissional do contador.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("docContador", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string DocContador { get; set; }
    
        /// <summary>
        /// Endereço do website para visualização dos produtos pelo cliente.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("website", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Website { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cep", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string Cep { get; set; }
    
        /// <summary>
        /// Endereço
        /// </summary>
        [Newtonsoft.Json.JsonProperty("logradouro", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string Logradouro { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numero", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string Numero { get; set; }
    
        [Newtonsoft.Json.JsonProperty("complemento", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string Complemento { get; set; }
    
        [Newtonsoft.Json.JsonProperty("bairro", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string Bairro { get; set; }
    
        /// <summary>
        /// Id que representa a cidade (IBGE).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idCidade", Required = Newtonsoft.Json.Required.Always)]
        
        public int IdCidade { get; set; }
    
        /// <summary>
        /// Estado do endereço
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idUf", Required = Newtonsoft.Json.Required.Always)]
        
        public int IdUf { get; set; }
    
        [Newtonsoft.Json.JsonProperty("perfilOS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string PerfilOS { get; set; }
    }

    /// <summary>
    /// Os parâmetros para autenticação da API.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class AuthApiInput 
    {
        /// <summary>
        /// Usuário que realizará a autenticação
        /// </summary>
        [Newtonsoft.Json.JsonProperty("user", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string User { get; set; }
    
        /// <summary>
        /// Senha do usuário que realizará a autenticação
        /// </summary>
        [Newtonsoft.Json.JsonProperty("pass", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string Pass { get; set; }
    }

    /// <summary>
    /// Os parâmetros que podem ser usados para buscar Contas a pagar.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class BuscarContasPagarInput 
    {
        /// <summary>
        /// Flag para informar se deve ser retornada a 'Lista de rateamentos' da conta ou não. Caso 'true', irá retornar a lista, caso 'false' não irá.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("listaRateamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public bool? ListaRateamento { get; set; }
    
        /// <summary>
        /// Flag para informar se deve ser exibido todas as contas, inclusive as não liberadas na recepção de compra.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("consideraBuscarJuntoContasNaoLiberadasNaRecepcaoDeCompras", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public bool? ConsideraBuscarJuntoContasNaoLiberadasNaRecepcaoDeCompras { get; set; }
    
        /// <summary>
        /// Flag para informar se deve ser listado contas lançadas pelo extra bancário e as contas comuns na lista de contas. Caso 'true' irá apenas listar as contas e caso 'false' irá listar tanto as contas extra bancárias como as contas comuns.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("listaContasNaoAgrupasParaExtraBancario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public bool? ListaContasNaoAgrupasParaExtraBancario { get; set; }
    
        /// <summary>
        /// Flag para informar se deve ser exibido as contas com 'plano de contas' informado ou não. Caso 'true' irá retornar apenas as contas sem plano de contas informado, caso 'false' apenas as contas com 'plano de contas' informado.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("buscarApenasContasSemPlanoContasInformado", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public bool? BuscarApenasContasSemPlanoContasInformado { get; set; }
    
        /// <summary>
        /// Lista de IDs que devem ser buscados na lista de 'PlanoContasIN'.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idPlanoContasIN", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public System.Collections.Generic.ICollection<int> IdPlanoContasIN { get; set; }
    
        /// <summary>
        /// Lista de filiais que devem ser buscadas na lista de 'FiliaisIN'.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("filiaisIN", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public System.Collections.Generic.ICollection<int> FiliaisIN { get; set; }
    
        /// <summary>
        /// ID de 'Conta'. Deve ser enviado caso desejar filtrar por uma 'Conta' específica, caso deseja filtrar todas contas deixar este campo null.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idConta", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdConta { get; set; }
    
        /// <summary>
        /// Se deseja filtrar algum fornecedor específico informe o ID do fornecedor na entrada. Caso deseja buscar todos fornecedores deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idFornecedor", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdFornecedor { get; set; }
    
        /// <summary>
        /// Se deseja filtrar buscando apenas contas neste período de 'valor' informado por 'De'. Caso não desejar filtrar por valores mínimos deixar este campo null.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("valorDE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public double? ValorDE { get; set; }
    
        /// <summary>
        /// Se deseja filtrar buscando apenas contas neste período de 'valor' informado por 'Até'. Caso não desejar filtrar por valores máximos deixar este campo null.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("valorATE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public double? ValorATE { get; set; }
    
        /// <summary>
        /// Status de pagamento. As opções de status são Abertas (“A”), pagas(“P”), devolvidas(“D”) ou referente aos adiantamento de fornecedor de serviços (““SAF”). Para filtrar todas as contas deixar este campo null.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("statusPagamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string StatusPagamento { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por algum tipo forma de pagamento específico informe o ID da forma de pagamento na entrada. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idFormaPagamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdFormaPagamento { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por algum pedido de compra específico informe o ID do pedido de compra na entrada. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idPedidoCompra", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdPedidoCompra { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por alguma forma de pagamento especificando apenas a 'Forma de Pagamento Principal', informe o ID da 'Forma de Pagamento Principal'. Este número pode ser representado pela (IdFormaPagamentoPrincipal). Caso esta entrada for igual a null, pode-se ou não alterar as operações a fixo ou variável, com isso filtrando por uma ou mais Forma de pagamento principal.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idFormaPagamentoPrincipal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdFormaPagamentoPrincipal { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por alguma forma de pagamento especificando apenas os dias em atraso, insira aqui a 'Quantidade de dias em atraso'. Caso não deseja filtrar deixar essa entrada vazia (igual a null). 'OBS: Se este campo for informado o mesmo irá ignorar os campos de data informados.'
        /// </summary>
        [Newtonsoft.Json.JsonProperty("qtdDiasEmAtraso", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? QtdDiasEmAtraso { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por alguma forma de pagamento especificando apenas os dias a vencer, insira aqui a 'Quantidade de dias a vencer'. Caso não deseja filtrar deixar essa entrada vazia (igual a null). 'OBS: Se este campo for informado o mesmo irá ignorar os campos de data informados.'
        /// </summary>
        [Newtonsoft.Json.JsonProperty("qtdDiasAVencer", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? QtdDiasAVencer { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por algum 'NUMERO DE NOTA FISCAL/CUPOM ou CONHECIMENTO' específico informe o NUMERO da nota fiscal 'OBS: NA SEÇÃO ONDE EXIBI O NUMERO DA NOTA FISCAL/CUPOM (NA RESPONSE) SIGNIFICARÁ QUE FOI ENCONTRADO UMA NOTA FISCAL'. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("numeroNotaFiscal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? NumeroNotaFiscal { get; set; }
    
        /// <summary>
        /// Se deseja filtar por 'Forma de pagamento' em específico que contenham 'OPERAÇÕES A VENDA FIXO' coloque o número (1) - exibir apenas contas com lançamentos a fixo, caso deseja filtrar por 'Forma de pagamento' em específico que contenham  'OPERAÇÕES A VENDA VARIÁVEL' coloque o número (2) - exibir apenas contas com lançamentos a variável, caso for buscar por'OPERAÇÕES A VENDA FIXO' e 'OPERAÇÕES A VENDA VARIÁVEL' coloque o número (3) - exibir apenas contas com lançamentos a fixo e variável, caso não deseja filtrar por formas de pagamento com operações a vendas fixo ou variável, deixar este campo vazio (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("tipoFixoVariavel", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? TipoFixoVariavel { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por uma 'Contas Bancario' específica informe o ID do banco na entrada. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idContaBancaria", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdContaBancaria { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por algum 'Operador de caixa' específico o ID do operador de caixa é representado como (IdOperadorCaixa) na entrada deste método. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idOperadorCaixa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdOperadorCaixa { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por apenas números de caixa do 'Operador de caixa' em específico o mesmo é representado como NumeroCaixa". Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("operadorNumeroCaixa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? OperadorNumeroCaixa { get; set; }
    
        /// <summary>
        /// Se deseja filtrar por apenas número 'Número de parcela' específico em um título na entrada o mesmo é representado como NumeroParcela. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("numeroParcela", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? NumeroParcela { get; set; }
    
        /// <summary>
        /// Data inicial para filtrar de acordo com a 'Data da nota fiscal/cupom ou conhecimento', esta data é o periodo 'DE', formato para envio AAAA-MM-dd caso de 'DataNotaFiscalAte' for informado. 'OBS: NA SEÇÃO ONDE EXIBI A DATA DE NOTA FISCAL/CUPOM (NA RESPONSE SIGNIFICARÁ QUE FOI ENCONTRADO UMA NOTA FISCAL)'. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataNotaFiscalDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataNotaFiscalDe { get; set; }
    
        /// <summary>
        /// Final para filtrar de acordo com a 'Data da nota fiscal/cupom ou conhecimento', esta data é o periodo 'ATÉ', formato para envio AAAA-MM-dd caso de 'DataNotaFiscalDe' for informado. 'OBS: NA SEÇÃO ONDE EXIBI A DATA DE NOTA FISCAL/CUPOM (NA RESPONSE SIGNIFICARÁ QUE FOI ENCONTRADO UMA NOTA FISCAL)'. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataNotaFiscalAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataNotaFiscalAte { get; set; }
    
        /// <summary>
        /// Data inicial para filtrar de acordo com a 'Data do fechamento de caixa' é o periodo 'DE'. Parâmetro formato para envio AAAA-MM-dd ou AAAA;MM;dd caso de 'dataHoraFechamentoOperadorCaixaAte' for informado. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataHoraFechamentoOperadorCaixaDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataHoraFechamentoOperadorCaixaDe { get; set; }
    
        /// <summary>
        /// Data final para filtrar de acordo com a 'Data do fechamento de caixa' é o periodo 'ATÉ'. Parâmetro formato para envio AAAA-MM-dd ou AAAA;MM;dd caso de 'dataHoraFechamentoOperadorCaixaDe' for informado. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataHoraFechamentoOperadorCaixaAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataHoraFechamentoOperadorCaixaAte { get; set; }
    
        /// <summary>
        /// Data inicial para filtrar de acordo com a 'Data de lançamento', esta data é o periodo 'DE', formato para envio AAAA-MM-dd ou AAAA;MM;dd caso de 'dataLancamentoINATE' for informado. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataLancamentoDE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataLancamentoDE { get; set; }
    
        /// <summary>
        /// Data final para filtrar de acordo com a 'Data de lançamento', esta data é o periodo 'ATÉ', formato para envio AAAA-MM-dd ou AAAAMM;dd caso de 'dataLancamentoINDE' for informado. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataLancamentoATE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataLancamentoATE { get; set; }
    
        /// <summary>
        /// Data inicial para filtrar de acordo com a 'Data de vencimento', esta data é o periodo 'DE', formato para envio AAAA-MM-dd ou AAAA;MM;dd caso de 'dataVencimentoATE' for informado. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataVencimentoDE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataVencimentoDE { get; set; }
    
        /// <summary>
        /// Data final para filtrar de acordo com a 'Data de vencimento', esta data é o periodo 'ATÉ', formato para envio AAAA-MM-dd ou AAAA;MM;dd caso de 'dataVencimentoDE' for informado. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataVencimentoATE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataVencimentoATE { get; set; }
    
        /// <summary>
        /// Data inicial para filtrar de acordo com a 'Data de Pagamento', esta data é o periodo 'DE', formato para envio AAAA-MM-dd ou AAAA;MM;dd caso de 'dataPagamentoAte' for informado. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataPagamentoDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataPagamentoDe { get; set; }
    
        /// <summary>
        /// Data final para filtrar de acordo com a 'Data de Pagamento', esta data é o periodo 'ATÉ', formato para envio AAAA-MM-dd ou AAAA;MM;dd caso de 'dataPagamentoDe' for informado. Caso não deseja filtrar deixar essa entrada vazia (igual a null).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataPagamentoAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataPagamentoAte { get; set; }
    }

    /// <summary>
    /// Os parâmetros de atualização dos clientes.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class AtualizarPessoasInput 
    {
        /// <summary>
        /// Id do cliente.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idPessoa", Required = Newtonsoft.Json.Required.Always)]
        
        public int IdPessoa { get; set; }
    
        /// <summary>
        /// Nome a ser dado para este cliente - Máx: 50 caracteres.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("nomeCliente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string NomeCliente { get; set; }
    
        /// <summary>
        /// Nome fantasia a ser dado para este cliente - Máx: 60 caracteres.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("nomeFantasia", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string NomeFantasia { get; set; }
    
        /// <summary>
        /// Razão social a ser dada para este cliente - Máx: 60 caracteres.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("razaoSocial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string RazaoSocial { get; set; }
    
        /// <summary>
        /// Inscrição estadual do cliente - Máx: 30 caracteres.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("inscricaoEstadual", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string InscricaoEstadual { get; set; }
    
        /// <summary>
        /// CNPJ ou CPF do cliente, no seguinte formato (CPF: XXX.XXX.XXX-XX / CNPJ: XX.XXX.XXX/XXXX-XX).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("documento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Documento { get; set; }
    
        /// <summary>
        /// Dia de fechamento da fatura, para clientes que possuem planos de fidelidade em que pagam apenas quando há o acúmulo de créditos.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("diaFechamentoFidelidade", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? DiaFechamentoFidelidade { get; set; }
    
        /// <summary>
        /// Limite de crédito para uso em vendas a crediário.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("limiteCredito", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public double? LimiteCredito { get; set; }
    
        /// <summary>
        /// E-mail do cliente - Máx: 50 caracteres.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Email { get; set; }
    
        /// <summary>
        /// Telefone fixo do cliente.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("telefoneFixo", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string TelefoneFixo { get; set; }
    
        /// <summary>
        /// Telemóvel do cliente.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("celular", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Celular { get; set; }
    
        /// <summary>
        /// Endereço do cliente - Máx: 60 caracteres.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("endereco", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Endereco { get; set; }
    
        /// <summary>
        /// Nº do endereço - máx: 10 caracteres.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("enderecoNumero", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string EnderecoNumero { get; set; }
    
        /// <summary>
        /// Bairro referente ao endereço.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("enderecoBairro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string EnderecoBairro { get; set; }
    
        /// <summary>
        /// CEP do endereço.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("enderecoCep", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string EnderecoCep { get; set; }
    
        /// <summary>
        /// Data de nascimento do cliente -  format - aaaa-MM-dd.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("dataNascimento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataNascimento { get; set; }
    
        /// <summary>
        /// Saldo do cliente em pontos.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("saldoEmPontosCliente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public double? SaldoEmPontosCliente { get; set; }
    
        /// <summary>
        /// Saldo do cliente em pontos.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("saldoEmValorPontosCliente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public double? SaldoEmValorPontosCliente { get; set; }
    
        /// <summary>
        /// Id do estado a qual pertence o endereço cadastrado.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idUf", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdUf { get; set; }
    
        /// <summary>
        /// Id da cidade a qual pertence o endereço cadastrad (IBGE).
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idCidadeIBGE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public int? IdCidadeIBGE { get; set; }
    
        /// <summary>
        /// Código IBGE do país.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("codPaisIbge", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string CodPaisIbge { get; set; }
    
        /// <summary>
        /// Limite de valor para resgate de desconto por pontuação.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("limiteEmValorParaResgateDescontoPontuacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public double? LimiteEmValorParaResgateDescontoPontuacao { get; set; }
    
        /// <summary>
        /// Saldo mínimo para resgate da pontuação do cliente.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("saldoMinimoResgatePontuacaoCliente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public double? SaldoMinimoResgatePontuacaoCliente { get; set; }
    
        /// <summary>
        /// Tipo de pessoa.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("tipoPessoa", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public string TipoPessoa { get; set; }
    
        /// <summary>
        /// Classificações deste cliente.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("idClassificacao", Required = Newtonsoft.Json.Required.AllowNull)]
        
        public System.Collections.Generic.ICollection<int> IdClassificacao { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class AttachmentFile 
    {
        [Newtonsoft.Json.JsonProperty("fileName", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string FileName { get; set; }
    
        [Newtonsoft.Json.JsonProperty("contentType", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string ContentType { get; set; }
    
        [Newtonsoft.Json.JsonProperty("base64Data", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        
        public string Base64Data { get; set; }
    
    }

    #endregion
}

#pragma warning restore  // Enable all warnings
