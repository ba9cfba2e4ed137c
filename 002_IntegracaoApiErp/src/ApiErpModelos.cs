namespace IntegracaoApiErp {
	using System = global::System;

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ParcelasPagamentosNfeInput 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("vPag", Required = Newtonsoft.Json.Required.Always)]
		public double VPag { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("dVenc", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<System.DateTimeOffset> DVenc { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class MDFePost_Rodo 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("placa", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Placa { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("tara", Required = Newtonsoft.Json.Required.Always)]
		public int Tara { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("tpRod", Required = Newtonsoft.Json.Required.AllowNull)]
		public string TpRod { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("tpCar", Required = Newtonsoft.Json.Required.AllowNull)]
		public string TpCar { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("condutores", Required = Newtonsoft.Json.Required.AllowNull)]
		public System.Collections.Generic.ICollection<MDFePost_Rodo_Condutor> Condutores { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class MDFePost_Rodo_Condutor 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("xNome", Required = Newtonsoft.Json.Required.AllowNull)]
		public string XNome { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("cpf", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Cpf { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ModelosPost 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("nome", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Nome { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("tipoModelo", Required = Newtonsoft.Json.Required.Always)]
		public TipoFabricante TipoModelo { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idFuncionario", Required = Newtonsoft.Json.Required.Always)]
		public int IdFuncionario { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class PessoasRemetente_EmissaoCte 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("documento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Documento { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("nome", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Nome { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("fantasia", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Fantasia { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("ie", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Ie { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("fone", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Fone { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Email { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("logradouro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Logradouro { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("numero", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Numero { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("complemento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Complemento { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("bairro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Bairro { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("cep", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Cep { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idMunicipio", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> IdMunicipio { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("uf", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Uf { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("isuf", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Isuf { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ParcelaFidelidadeTempPagamentosCupomPostInput 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("valor", Required = Newtonsoft.Json.Required.Always)]
		public double Valor { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("dataPagamento", Required = Newtonsoft.Json.Required.Always)]
		[System.ComponentModel.DataAnnotations.Required(AllowEmptyStrings=true)]
		public System.DateTimeOffset DataPagamento { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class NFeImputNFePost 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("natOp", Required = Newtonsoft.Json.Required.AllowNull)]
		public string NatOp { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("tpNF", Required = Newtonsoft.Json.Required.Always)]
		public int TpNF { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("tpEmis", Required = Newtonsoft.Json.Required.Always)]
		public int TpEmis { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("finNFe", Required = Newtonsoft.Json.Required.Always)]
		public int FinNFe { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("indFinal", Required = Newtonsoft.Json.Required.Always)]
		public int IndFinal { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("indPres", Required = Newtonsoft.Json.Required.Always)]
		public int IndPres { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("dhEmi", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<System.DateTimeOffset> DhEmi { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("dhSaiEnt", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<System.DateTimeOffset> DhSaiEnt { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("infCpl", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string InfCpl { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("origem", Required = Newtonsoft.Json.Required.Always | Newtonsoft.Json.Required.DisallowNull | Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public OrigensFiscais Origem { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("itens", Required = Newtonsoft.Json.Required.AllowNull)]
		public System.Collections.Generic.ICollection<ItensEmissaoNFeInput> Itens { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("formas_pagamentos", Required = Newtonsoft.Json.Required.AllowNull)]
		public System.Collections.Generic.ICollection<FormasPagamentosNFeInput> Formas_pagamentos { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("vTroco", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<double> VTroco { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("destinatario", Required = Newtonsoft.Json.Required.Always)]
		[System.ComponentModel.DataAnnotations.Required]
		public DestinatarioInputNfePost Destinatario { get; set; } = new DestinatarioInputNfePost();

		[Newtonsoft.Json.JsonPropertyAttribute("frete", Required = Newtonsoft.Json.Required.Always)]
		[System.ComponentModel.DataAnnotations.Required]
		public TransportadoraNfeInput Frete { get; set; } = new TransportadoraNfeInput();
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class NFePost 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("idFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFilial { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("wpp", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Wpp { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Email { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("nfe", Required = Newtonsoft.Json.Required.Always)]
		[System.ComponentModel.DataAnnotations.Required]
		public NFeImputNFePost Nfe { get; set; } = new NFeImputNFePost();
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ResponsaveisPost 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("nome", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Nome { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idFuncionario", Required = Newtonsoft.Json.Required.Always)]
		public int IdFuncionario { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class ServicosPost 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("idFuncionario", Required = Newtonsoft.Json.Required.Always)]
		public int IdFuncionario { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("nome", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Nome { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("preco", Required = Newtonsoft.Json.Required.Always)]
		public double Preco { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class OSInput 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("idFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFilial { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idCliente", Required = Newtonsoft.Json.Required.Always)]
		public int IdCliente { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idTecnicoResponsavel", Required = Newtonsoft.Json.Required.Always)]
		public int IdTecnicoResponsavel { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("statusOS", Required = Newtonsoft.Json.Required.AllowNull)]
		public string StatusOS { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idTabelaPrecosProdutos", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> IdTabelaPrecosProdutos { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idFuncionarioEmissao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> IdFuncionarioEmissao { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("obs", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Obs { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("descricaoProblemaEncontrado", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string DescricaoProblemaEncontrado { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("descricaoProblemaRelatado", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string DescricaoProblemaRelatado { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("placa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Placa { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("serie", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Serie { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("atendimento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Atendimento { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("km", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Km { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("proximaRevisao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<System.DateTimeOffset> ProximaRevisao { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("produtos", Required = Newtonsoft.Json.Required.AllowNull)]
		public System.Collections.Generic.ICollection<OSProdutosInput> Produtos { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("servicos", Required = Newtonsoft.Json.Required.AllowNull)]
		public System.Collections.Generic.ICollection<OSServicosInput> Servicos { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("imagens", Required = Newtonsoft.Json.Required.AllowNull)]
		public System.Collections.Generic.ICollection<ImagemOSInput> Imagens { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class OSProdutosInput 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("descricao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Descricao { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idProduto", Required = Newtonsoft.Json.Required.Always)]
		public int IdProduto { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("preco", Required = Newtonsoft.Json.Required.Always)]
		public double Preco { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("qtd", Required = Newtonsoft.Json.Required.Always)]
		public double Qtd { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("sequencia", Required = Newtonsoft.Json.Required.Always)]
		public int Sequencia { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class OSServicosInput 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("descricaoServicoPrincipal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string DescricaoServicoPrincipal { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("descricaoServicoAdicional", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string DescricaoServicoAdicional { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idServico", Required = Newtonsoft.Json.Required.Always)]
		public int IdServico { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("preco", Required = Newtonsoft.Json.Required.Always)]
		public double Preco { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("sequencia", Required = Newtonsoft.Json.Required.Always)]
		public int Sequencia { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("tecnicoResponsavel", Required = Newtonsoft.Json.Required.Always)]
		public int TecnicoResponsavel { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class MsgWppInput 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("anexo", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Anexo { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("filename", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Filename { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("mimetype", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Mimetype { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("numero", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Numero { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("mensagem", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Mensagem { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class OperadorCaixaPutInput 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("idFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFilial { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idOperador", Required = Newtonsoft.Json.Required.Always)]
		public int IdOperador { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("novaSenha", Required = Newtonsoft.Json.Required.AllowNull)]
		public string NovaSenha { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class OrganizacaoPadraoImpostoInput 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("aliquotaIcms", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<double> AliquotaIcms { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("iva", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<double> Iva { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("cfopEstadual", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string CfopEstadual { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("cfopInterestadual", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string CfopInterestadual { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("csosn", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> Csosn { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("cstIcms", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> CstIcms { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("origemIcms", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> OrigemIcms { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("sitIpi", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> SitIpi { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("aliquotaIpi", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<double> AliquotaIpi { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("sitPis", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> SitPis { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("aliquotaPis", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<double> AliquotaPis { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("sitCofins", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> SitCofins { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("aliquotaCofins", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<double> AliquotaCofins { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class RetornoApi 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("code", Required = Newtonsoft.Json.Required.AllowNull | Newtonsoft.Json.Required.DisallowNull | Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public int Code { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("msg", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Msg { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("content", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public object Content { get; set; } 
	

	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class SangriaInputPost 
	{
		[Newtonsoft.Json.JsonPropertyAttribute("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Nullable<int> IdFilial { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idAberturaFechamento", Required = Newtonsoft.Json.Required.Always)]
		public int IdAberturaFechamento { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("idOperador", Required = Newtonsoft.Json.Required.Always)]
		public int IdOperador { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("dataSangria", Required = Newtonsoft.Json.Required.Always)]
		[System.ComponentModel.DataAnnotations.Required(AllowEmptyStrings=true)]
		public System.DateTimeOffset DataSangria { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("valorSangria", Required = Newtonsoft.Json.Required.Always)]
		public double ValorSangria { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("obs", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Obs { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("numCaixa", Required = Newtonsoft.Json.Required.Always)]
		public int NumCaixa { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("pcOrigem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string PcOrigem { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("ipOrigem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string IpOrigem { get; set; } 

		[Newtonsoft.Json.JsonPropertyAttribute("macAdress", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string MacAdress { get; set; } 
	

	}

}
