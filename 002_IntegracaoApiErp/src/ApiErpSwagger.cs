namespace IntegracaoApiErp
{
	using System = global::System;

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class TempPagamentosCupomDeleteInput
	{
		[Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFilial { get; set; }
	
		[Newtonsoft.Json.JsonProperty("numeroCaixa", Required = Newtonsoft.Json.Required.Always)]
		public int NumeroCaixa { get; set; }
	
		[Newtonsoft.Json.JsonProperty("numeroCupom", Required = Newtonsoft.Json.Required.Always)]
		public int NumeroCupom { get; set; }
	
		[Newtonsoft.Json.JsonProperty("sequencia", Required = Newtonsoft.Json.Required.Always)]
		public int Sequencia { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idFormaPagamento", Required = Newtonsoft.Json.Required.Always)]
		public int IdFormaPagamento { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idFormaPagamentoFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFormaPagamentoFilial { get; set; }
	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class TempPagamentosCupomPostInput
	{
		[Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFilial { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idOperador", Required = Newtonsoft.Json.Required.Always)]
		public int IdOperador { get; set; }
	
		[Newtonsoft.Json.JsonProperty("numeroCaixa", Required = Newtonsoft.Json.Required.Always)]
		public int NumeroCaixa { get; set; }
	
		[Newtonsoft.Json.JsonProperty("numeroCupom", Required = Newtonsoft.Json.Required.Always)]
		public int NumeroCupom { get; set; }
	
		[Newtonsoft.Json.JsonProperty("sequencia", Required = Newtonsoft.Json.Required.Always)]
		public int Sequencia { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idFormaPagamento", Required = Newtonsoft.Json.Required.Always)]
		public int IdFormaPagamento { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idFormaPagamentoFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFormaPagamentoFilial { get; set; }
	
		[Newtonsoft.Json.JsonProperty("valor", Required = Newtonsoft.Json.Required.Always)]
		public double Valor { get; set; }
	
		[Newtonsoft.Json.JsonProperty("numParcelas", Required = Newtonsoft.Json.Required.Always)]
		public int NumParcelas { get; set; }
	
		[Newtonsoft.Json.JsonProperty("parcelasFidelidade", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Collections.Generic.ICollection<ParcelaFidelidadeTempPagamentosCupomPostInput> ParcelasFidelidade { get; set; }
	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class TransportadoraNfeInput
	{
		[Newtonsoft.Json.JsonProperty("modFrete", Required = Newtonsoft.Json.Required.Always)]
		public int ModFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("documentoTransportadora", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string DocumentoTransportadora { get; set; }
	
		[Newtonsoft.Json.JsonProperty("xNome", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string XNome { get; set; }
	
		[Newtonsoft.Json.JsonProperty("ie", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Ie { get; set; }
	
		[Newtonsoft.Json.JsonProperty("xEnder", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string XEnder { get; set; }
	
		[Newtonsoft.Json.JsonProperty("xMun", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string XMun { get; set; }
	
		[Newtonsoft.Json.JsonProperty("uf", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Uf { get; set; }
	
		[Newtonsoft.Json.JsonProperty("vServFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public double? VServFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("vBCRetFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public double? VBCRetFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("pICMSRetFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public double? PICMSRetFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("vICMSRetFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public double? VICMSRetFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("cfopFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string CfopFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("cMunFGFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string CMunFGFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("placaVeiculoFrete", Required = Newtonsoft.Json.Required.AllowNull)]
		public string PlacaVeiculoFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("codANTTVeiculoFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string CodANTTVeiculoFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("siglaUfVeiculoFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string SiglaUfVeiculoFrete { get; set; }
	
		[Newtonsoft.Json.JsonProperty("vagao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Vagao { get; set; }
	
		[Newtonsoft.Json.JsonProperty("balsa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Balsa { get; set; }
	
		[Newtonsoft.Json.JsonProperty("volumesFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public System.Collections.Generic.ICollection<VolumesNfeInput> VolumesFrete { get; set; }
	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class UploadArquivosInput
	{
		[Newtonsoft.Json.JsonProperty("namespaceBucket", Required = Newtonsoft.Json.Required.Always)]
		public BucketsEnum NamespaceBucket { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFilial { get; set; }
	
		[Newtonsoft.Json.JsonProperty("nomeArquivo", Required = Newtonsoft.Json.Required.AllowNull)]
		public string NomeArquivo { get; set; }
	
		[Newtonsoft.Json.JsonProperty("base64content", Required = Newtonsoft.Json.Required.AllowNull)]
		public string Base64content { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idOs", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public int? IdOs { get; set; }
	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class VendaItemDeleteInput
	{
		[Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Always)]
		public int IdFilial { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idCupom", Required = Newtonsoft.Json.Required.Always)]
		public int IdCupom { get; set; }
	
		[Newtonsoft.Json.JsonProperty("sequencia", Required = Newtonsoft.Json.Required.Always)]
		public int Sequencia { get; set; }
	
		[Newtonsoft.Json.JsonProperty("numeroCaixa", Required = Newtonsoft.Json.Required.Always)]
		public int NumeroCaixa { get; set; }
	
		[Newtonsoft.Json.JsonProperty("tipoCupom", Required = Newtonsoft.Json.Required.AllowNull)]
		public string TipoCupom { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idOperador", Required = Newtonsoft.Json.Required.Always)]
		public int IdOperador { get; set; }
	
		[Newtonsoft.Json.JsonProperty("ean", Required = Newtonsoft.Json.Required.Always)]
		public long Ean { get; set; }
	
		[Newtonsoft.Json.JsonProperty("sku", Required = Newtonsoft.Json.Required.Always)]
		public int Sku { get; set; }
	
		[Newtonsoft.Json.JsonProperty("dataVenda", Required = Newtonsoft.Json.Required.Always)]
		[System.ComponentModel.DataAnnotations.Required(AllowEmptyStrings = true)]
		public System.DateTimeOffset DataVenda { get; set; }
	
		[Newtonsoft.Json.JsonProperty("quantidade", Required = Newtonsoft.Json.Required.Always)]
		public double Quantidade { get; set; }
	
		[Newtonsoft.Json.JsonProperty("qtdVariacao", Required = Newtonsoft.Json.Required.Always)]
		public double QtdVariacao { get; set; }
	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class VendaItemPostInput
	{
		[Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public int? IdFilial { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idPdv", Required = Newtonsoft.Json.Required.Always)]
		public int IdPdv { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idOperador", Required = Newtonsoft.Json.Required.Always)]
		public int IdOperador { get; set; }
	
		[Newtonsoft.Json.JsonProperty("numCupom", Required = Newtonsoft.Json.Required.Always)]
		public int NumCupom { get; set; }
	
		[Newtonsoft.Json.JsonProperty("codigoBarras", Required = Newtonsoft.Json.Required.AllowNull)]
		public string CodigoBarras { get; set; }
	
		[Newtonsoft.Json.JsonProperty("qtdDoItem", Required = Newtonsoft.Json.Required.Always)]
		public double QtdDoItem { get; set; }
	
		[Newtonsoft.Json.JsonProperty("precoDoItem", Required = Newtonsoft.Json.Required.Always)]
		public double PrecoDoItem { get; set; }
	
		[Newtonsoft.Json.JsonProperty("valorAliquota", Required = Newtonsoft.Json.Required.Always)]
		public double ValorAliquota { get; set; }
	
		[Newtonsoft.Json.JsonProperty("sequencia", Required = Newtonsoft.Json.Required.Always)]
		public int Sequencia { get; set; }
	
		[Newtonsoft.Json.JsonProperty("codigoProdutoRetaguarda", Required = Newtonsoft.Json.Required.Always)]
		public int CodigoProdutoRetaguarda { get; set; }
	
		[Newtonsoft.Json.JsonProperty("numeroCaixa", Required = Newtonsoft.Json.Required.Always)]
		public int NumeroCaixa { get; set; }
	
		[Newtonsoft.Json.JsonProperty("tipoCupom", Required = Newtonsoft.Json.Required.AllowNull)]
		public string TipoCupom { get; set; }
	
		[Newtonsoft.Json.JsonProperty("pNCM", Required = Newtonsoft.Json.Required.AllowNull)]
		public string PNCM { get; set; }
	
		[Newtonsoft.Json.JsonProperty("aliquotaNCMFederal", Required = Newtonsoft.Json.Required.Always)]
		public double AliquotaNCMFederal { get; set; }
	
		[Newtonsoft.Json.JsonProperty("aliquotaNCMEstadual", Required = Newtonsoft.Json.Required.Always)]
		public double AliquotaNCMEstadual { get; set; }
	
		[Newtonsoft.Json.JsonProperty("sequenciaVariacaoPacote", Required = Newtonsoft.Json.Required.Always)]
		public int SequenciaVariacaoPacote { get; set; }
	
		[Newtonsoft.Json.JsonProperty("qtdUnidadePacote", Required = Newtonsoft.Json.Required.Always)]
		public double QtdUnidadePacote { get; set; }
	
		[Newtonsoft.Json.JsonProperty("qtdAtacado", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public double? QtdAtacado { get; set; }
	
		[Newtonsoft.Json.JsonProperty("precoAtacado", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public double? PrecoAtacado { get; set; }
	
		[Newtonsoft.Json.JsonProperty("origemCanalVenda", Required = Newtonsoft.Json.Required.AllowNull)]
		public string OrigemCanalVenda { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idSha", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string IdSha { get; set; }
	
		[Newtonsoft.Json.JsonProperty("cpfcnpj", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Cpfcnpj { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idClientePontuacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public int? IdClientePontuacao { get; set; }
	
		[Newtonsoft.Json.JsonProperty("docClientePontuacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string DocClientePontuacao { get; set; }
	
		[Newtonsoft.Json.JsonProperty("nomeClientePontuacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string NomeClientePontuacao { get; set; }
	
		[Newtonsoft.Json.JsonProperty("pontuacaoUtilizada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public int? PontuacaoUtilizada { get; set; }
	
		[Newtonsoft.Json.JsonProperty("pcOrigem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string PcOrigem { get; set; }
	
		[Newtonsoft.Json.JsonProperty("ipOrigem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string IpOrigem { get; set; }
	
		[Newtonsoft.Json.JsonProperty("macAdressOrigem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string MacAdressOrigem { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idSequenciaFilho", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public int? IdSequenciaFilho { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idAtributosFilho", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string IdAtributosFilho { get; set; }
	
		[Newtonsoft.Json.JsonProperty("configAtual", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string ConfigAtual { get; set; }
	
		[Newtonsoft.Json.JsonProperty("tipoDaAliquota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string TipoDaAliquota { get; set; }
	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class VincularLojaInput
	{
		[Newtonsoft.Json.JsonProperty("code", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Code { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idOrg", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public int IdOrg { get; set; }
	
		[Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public int IdFilial { get; set; }
	}

	[System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
	public class VolumesNfeInput
	{
		[Newtonsoft.Json.JsonProperty("qVol", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public long? QVol { get; set; }
	
		[Newtonsoft.Json.JsonProperty("esp", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Esp { get; set; }
	
		[Newtonsoft.Json.JsonProperty("marca", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string Marca { get; set; }
	
		[Newtonsoft.Json.JsonProperty("nVol", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public string NVol { get; set; }
	
		[Newtonsoft.Json.JsonProperty("pesoL", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public double? PesoL { get; set; }
	
		[Newtonsoft.Json.JsonProperty("pesoB", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
		public double? PesoB { get; set; }
	}
}
