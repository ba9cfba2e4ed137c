#pragma warning disable 108 // Suppress "'object' hides inherited member 'object.ToString()'."

namespace IntegracaoApiErp
{
	using System = global::System;

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class InserirPedidosInput
	{
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Always)]
        public int IdFilial { get; set; }

        /// <summary>Número do idPedido</summary>
        /// <remarks>
        /// REGRA PARA INSERIR
        /// 	Se Informou :
        /// 		Verifica se o idPedido já existe :
        /// 			ATUALIZA, SENÃO INSERE
        /// 	Se não informou :
        /// 		SEMPRE INSERE
        /// 
        /// 
        /// REGRA PARA ATUALIZAR
        /// 	Se Informou :
        /// 		Verifica se o idPedido já existe :
        /// 			ATUALIZA, SENÃO faz a mesma regra do NÃO INFORMOU
        /// 	Se não informou :
        /// 		Se documento foi informado o sistema busca na base de dados verificando se existe documento igual :
        /// 			SE EXISTIR -> ATUALIZA, SENÃO faz a mesma regra do NÃO INFORMOU
        /// 		Se documento não foi informado o sistema busca na NOTA (TABELA)
        /// </remarks>
        [Newtonsoft.Json.JsonProperty("idPedido", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdPedido { get; set; }

        [Newtonsoft.Json.JsonProperty("documento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Documento { get; set; }

        [Newtonsoft.Json.JsonProperty("dataPedido", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataPedido { get; set; }

        /// <summary>2014-09-10T15:04:05-03:00</summary>
        /// <example>2014-04-29T15:04:05-03:00</example>
        [Newtonsoft.Json.JsonProperty("dataEntrega", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataEntrega { get; set; }

        [Newtonsoft.Json.JsonProperty("valorFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorFrete { get; set; }

        [Newtonsoft.Json.JsonProperty("valorSeguro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorSeguro { get; set; }

        [Newtonsoft.Json.JsonProperty("outrasDespesas", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? OutrasDespesas { get; set; }

        [Newtonsoft.Json.JsonProperty("informacaoAdicional", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string InformacaoAdicional { get; set; }

        [Newtonsoft.Json.JsonProperty("dataSaida", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
        public System.DateTimeOffset? DataSaida { get; set; }

        [Newtonsoft.Json.JsonProperty("horaEntrega", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string HoraEntrega { get; set; }

        [Newtonsoft.Json.JsonProperty("status", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Status { get; set; }

        [Newtonsoft.Json.JsonProperty("qtdParcelasPagamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? QtdParcelasPagamento { get; set; }

        [Newtonsoft.Json.JsonProperty("stValorTotal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? StValorTotal { get; set; }

        [Newtonsoft.Json.JsonProperty("totalProdutosLiquido", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? TotalProdutosLiquido { get; set; }

        [Newtonsoft.Json.JsonProperty("placaVinculada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string PlacaVinculada { get; set; }

        [Newtonsoft.Json.JsonProperty("kmVinculada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string KmVinculada { get; set; }

        [Newtonsoft.Json.JsonProperty("ipiValorTotal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? IpiValorTotal { get; set; }

        /// <summary>Texto para ser inserida nas observações do pedido.</summary>
        /// <example>Observação escrita pelo usuário.</example>
        [Newtonsoft.Json.JsonProperty("msgFixa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string MsgFixa { get; set; }

        /// <summary>Opções: Industria, Comercio, Consumidor, Uso Interno</summary>
        [Newtonsoft.Json.JsonProperty("tipoUsoClienteFinal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string TipoUsoClienteFinal { get; set; }

        [Newtonsoft.Json.JsonProperty("qtdItens", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? QtdItens { get; set; }

        [Newtonsoft.Json.JsonProperty("pesoItens", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? PesoItens { get; set; }

        [Newtonsoft.Json.JsonProperty("itensDoPedido", Required = Newtonsoft.Json.Required.AllowNull)]
        public System.Collections.Generic.ICollection<ItensDoPedido> ItensDoPedido { get; set; }
}

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class InutilizarBlocoNotasInput
	{
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdFilial { get; set; }

        [Newtonsoft.Json.JsonProperty("numDe", Required = Newtonsoft.Json.Required.Always)]
        public int NumDe { get; set; }

        [Newtonsoft.Json.JsonProperty("numAte", Required = Newtonsoft.Json.Required.Always)]
        public int NumAte { get; set; }

        [Newtonsoft.Json.JsonProperty("justificativa", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Justificativa { get; set; }
}

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ItensDoPedido
	{
        [Newtonsoft.Json.JsonProperty("idSku", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int IdSku { get; set; }

        [Newtonsoft.Json.JsonProperty("precoItem", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double PrecoItem { get; set; }

        [Newtonsoft.Json.JsonProperty("qtd", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double Qtd { get; set; }

        [Newtonsoft.Json.JsonProperty("descontoValor", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? DescontoValor { get; set; }

        [Newtonsoft.Json.JsonProperty("descontoPorcentagem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? DescontoPorcentagem { get; set; }

        [Newtonsoft.Json.JsonProperty("ean", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Ean { get; set; }

        [Newtonsoft.Json.JsonProperty("custo", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? Custo { get; set; }

        [Newtonsoft.Json.JsonProperty("item", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? Item { get; set; }

        [Newtonsoft.Json.JsonProperty("totalItem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? TotalItem { get; set; }

        [Newtonsoft.Json.JsonProperty("totalDesconto", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? TotalDesconto { get; set; }

        [Newtonsoft.Json.JsonProperty("stValorCalculado", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? StValorCalculado { get; set; }

        [Newtonsoft.Json.JsonProperty("sequenciaFilho", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? SequenciaFilho { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeItem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeItem { get; set; }

        [Newtonsoft.Json.JsonProperty("ipiPercentual", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? IpiPercentual { get; set; }

        [Newtonsoft.Json.JsonProperty("ipiValor", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? IpiValor { get; set; }

        [Newtonsoft.Json.JsonProperty("fatorConversaoEstoque", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? FatorConversaoEstoque { get; set; }

        [Newtonsoft.Json.JsonProperty("qtdMetros", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? QtdMetros { get; set; }

        [Newtonsoft.Json.JsonProperty("telhaMedidaSuperior", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? TelhaMedidaSuperior { get; set; }

        [Newtonsoft.Json.JsonProperty("telhaMedidaInferior", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? TelhaMedidaInferior { get; set; }

        [Newtonsoft.Json.JsonProperty("qtdUnitaria", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? QtdUnitaria { get; set; }

        /// <summary>Não considerar ST nesta linha</summary>
        [Newtonsoft.Json.JsonProperty("removeSt", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? RemoveSt { get; set; }

        /// <summary>Não considerar IPI nesta linha</summary>
        [Newtonsoft.Json.JsonProperty("removeIpi", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? RemoveIpi { get; set; }

        [Newtonsoft.Json.JsonProperty("pesoBrutoItem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? PesoBrutoItem { get; set; }

        [Newtonsoft.Json.JsonProperty("comissaoItem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ComissaoItem { get; set; }

        [Newtonsoft.Json.JsonProperty("comissaoItemCalculada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ComissaoItemCalculada { get; set; }

        [Newtonsoft.Json.JsonProperty("comissaoCadVendedor", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ComissaoCadVendedor { get; set; }

        [Newtonsoft.Json.JsonProperty("comissaoCadVendedorCalcula", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ComissaoCadVendedorCalcula { get; set; }

        [Newtonsoft.Json.JsonProperty("comissaoTabPreco", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ComissaoTabPreco { get; set; }

        [Newtonsoft.Json.JsonProperty("comissaoTabPrecoCalculada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ComissaoTabPrecoCalculada { get; set; }

        [Newtonsoft.Json.JsonProperty("comissaoTotalCalculada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ComissaoTotalCalculada { get; set; }

        [Newtonsoft.Json.JsonProperty("descricaoAdicional", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DescricaoAdicional { get; set; }

        /// <summary>Inativar a geração de contas a receber nesta linha (opcional)</summary>
        [Newtonsoft.Json.JsonProperty("permiteZerarFaturamentoItemContaReceber", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string PermiteZerarFaturamentoItemContaReceber { get; set; }
}

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ItensEmissaoNFCeInput
	{
        [Newtonsoft.Json.JsonProperty("idProduto", Required = Newtonsoft.Json.Required.Always)]
        public int IdProduto { get; set; }

        [Newtonsoft.Json.JsonProperty("quantidade", Required = Newtonsoft.Json.Required.Always)]
        public double Quantidade { get; set; }

        [Newtonsoft.Json.JsonProperty("preco", Required = Newtonsoft.Json.Required.Always)]
        public double Preco { get; set; }

        [Newtonsoft.Json.JsonProperty("ean", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Ean { get; set; }

        [Newtonsoft.Json.JsonProperty("deconto", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? Deconto { get; set; }

        [Newtonsoft.Json.JsonProperty("frete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? Frete { get; set; }

        [Newtonsoft.Json.JsonProperty("outros", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? Outros { get; set; }
}

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ItensEmissaoNFeInput
	{
        [Newtonsoft.Json.JsonProperty("idProduto", Required = Newtonsoft.Json.Required.Always)]
        public int IdProduto { get; set; }

        [Newtonsoft.Json.JsonProperty("quantidade", Required = Newtonsoft.Json.Required.Always)]
        public double Quantidade { get; set; }

        [Newtonsoft.Json.JsonProperty("preco", Required = Newtonsoft.Json.Required.Always)]
        public double Preco { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeProduto", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeProduto { get; set; }

        [Newtonsoft.Json.JsonProperty("ean", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Ean { get; set; }

        [Newtonsoft.Json.JsonProperty("deconto", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? Deconto { get; set; }

        [Newtonsoft.Json.JsonProperty("vOutros", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VOutros { get; set; }

        [Newtonsoft.Json.JsonProperty("vFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VFrete { get; set; }

        [Newtonsoft.Json.JsonProperty("vSeg", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VSeg { get; set; }

        [Newtonsoft.Json.JsonProperty("cfop", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cfop { get; set; }

        [Newtonsoft.Json.JsonProperty("aliquotaIcms", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? AliquotaIcms { get; set; }

        [Newtonsoft.Json.JsonProperty("aliquotaIva", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? AliquotaIva { get; set; }

        [Newtonsoft.Json.JsonProperty("csosn", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Csosn { get; set; }

        [Newtonsoft.Json.JsonProperty("idOrigemIcms", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdOrigemIcms { get; set; }

        [Newtonsoft.Json.JsonProperty("unidadeVenda", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string UnidadeVenda { get; set; }

        [Newtonsoft.Json.JsonProperty("idIPI", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdIPI { get; set; }

        [Newtonsoft.Json.JsonProperty("aliquotaIpi", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? AliquotaIpi { get; set; }

        [Newtonsoft.Json.JsonProperty("cEnqIpi", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CEnqIpi { get; set; }

        [Newtonsoft.Json.JsonProperty("idPis", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdPis { get; set; }

        [Newtonsoft.Json.JsonProperty("aliquotaPis", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? AliquotaPis { get; set; }

        [Newtonsoft.Json.JsonProperty("idCofins", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdCofins { get; set; }

        [Newtonsoft.Json.JsonProperty("aliquotaCofins", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? AliquotaCofins { get; set; }

        [Newtonsoft.Json.JsonProperty("ncm", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Ncm { get; set; }

        [Newtonsoft.Json.JsonProperty("cest", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cest { get; set; }

        /// <summary>Alíquota do IPI na devolução</summary>
        [Newtonsoft.Json.JsonProperty("pDevol", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? PDevol { get; set; }

        /// <summary>Valor do IPI na devolução</summary>
        [Newtonsoft.Json.JsonProperty("vIPIDevol", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VIPIDevol { get; set; }
}

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ListarArquivosInput
	{
        [Newtonsoft.Json.JsonProperty("namespaceBucket", Required = Newtonsoft.Json.Required.Always)]
        public BucketsEnum NamespaceBucket { get; set; }

        [Newtonsoft.Json.JsonProperty("path", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Path { get; set; }
}

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class LoginInput
	{
        [Newtonsoft.Json.JsonProperty("login", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Login { get; set; }

        [Newtonsoft.Json.JsonProperty("senha", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Senha { get; set; }
}

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class MDFePost
	{
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdFilial { get; set; }

        [Newtonsoft.Json.JsonProperty("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Email { get; set; }

        [Newtonsoft.Json.JsonProperty("wpp", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Wpp { get; set; }

        [Newtonsoft.Json.JsonProperty("origem", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public OrigensFiscais Origem { get; set; }

        [Newtonsoft.Json.JsonProperty("modal", Required = Newtonsoft.Json.Required.Always)]
        public int Modal { get; set; }

        [Newtonsoft.Json.JsonProperty("dhEmi", Required = Newtonsoft.Json.Required.Always)]
        [System.ComponentModel.DataAnnotations.Required(AllowEmptyStrings = true)]
        public System.DateTimeOffset DhEmi { get; set; }

        [Newtonsoft.Json.JsonProperty("ufIni", Required = Newtonsoft.Json.Required.AllowNull)]
        public string UfIni { get; set; }

        [Newtonsoft.Json.JsonProperty("ufFim", Required = Newtonsoft.Json.Required.AllowNull)]
        public string UfFim { get; set; }

        [Newtonsoft.Json.JsonProperty("municipiosCarrega", Required = Newtonsoft.Json.Required.AllowNull)]
        public System.Collections.Generic.ICollection<int> MunicipiosCarrega { get; set; }

        [Newtonsoft.Json.JsonProperty("municipiosDescarrega", Required = Newtonsoft.Json.Required.AllowNull)]
        public System.Collections.Generic.ICollection<MDFePost_MunicipioDescarrega> MunicipiosDescarrega { get; set; }

        [Newtonsoft.Json.JsonProperty("valorTotalcarga", Required = Newtonsoft.Json.Required.Always)]
        public double ValorTotalcarga { get; set; }

        [Newtonsoft.Json.JsonProperty("unidadeCarga", Required = Newtonsoft.Json.Required.Always)]
        public CodigosCargasMDFe UnidadeCarga { get; set; }

        [Newtonsoft.Json.JsonProperty("quantidadeTotalCarga", Required = Newtonsoft.Json.Required.Always)]
        public double QuantidadeTotalCarga { get; set; }

        [Newtonsoft.Json.JsonProperty("rodo", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public MDFePost_Rodo Rodo { get; set; }
}

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class MDFePost_MunicipioDescarrega
    {
        [Newtonsoft.Json.JsonProperty("idMunicipio", Required = Newtonsoft.Json.Required.Always)]
        public int IdMunicipio { get; set; }

        [Newtonsoft.Json.JsonProperty("chCTes", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Collections.Generic.ICollection<string> ChCTes { get; set; }

        [Newtonsoft.Json.JsonProperty("chNFes", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Collections.Generic.ICollection<string> ChNFes { get; set; }

        [Newtonsoft.Json.JsonProperty("chMDFes", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Collections.Generic.ICollection<string> ChMDFes { get; set; }
    }
}

#pragma warning restore  108
