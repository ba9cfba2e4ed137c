using IntegracaoNFCe;

using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Net.Http;


namespace IntegracaoNFCe
{
    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class Nfe 
    {
        [Newtonsoft.Json.JsonProperty("chaveNFCE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string ChaveNFCE { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitCodigoUF", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? EmitCodigoUF { get; set; }
        
        [Newtonsoft.Json.JsonProperty("idNFE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IdNFE { get; set; }
        
        [Newtonsoft.Json.JsonProperty("naturezaOperacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NaturezaOperacao { get; set; }
        
        [Newtonsoft.Json.JsonProperty("indPag", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IndPag { get; set; }
        
        [Newtonsoft.Json.JsonProperty("numeroSerie", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NumeroSerie { get; set; }
        
        [Newtonsoft.Json.JsonProperty("numeroNotaFiscal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NumeroNotaFiscal { get; set; }
        
        [Newtonsoft.Json.JsonProperty("idTipoOperacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IdTipoOperacao { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destinoDaOperacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestinoDaOperacao { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitCodigoMunicipioIBGE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitCodigoMunicipioIBGE { get; set; }
        
        [Newtonsoft.Json.JsonProperty("formatoImpressaoDanfe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? FormatoImpressaoDanfe { get; set; }
        
        [Newtonsoft.Json.JsonProperty("dvChave", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DvChave { get; set; }
        
        [Newtonsoft.Json.JsonProperty("ambiente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? Ambiente { get; set; }
        
        [Newtonsoft.Json.JsonProperty("finalidade", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? Finalidade { get; set; }
        
        [Newtonsoft.Json.JsonProperty("consumidorFinal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? ConsumidorFinal { get; set; }
        
        [Newtonsoft.Json.JsonProperty("consumidorPresente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? ConsumidorPresente { get; set; }
        
        [Newtonsoft.Json.JsonProperty("versaoApp", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string VersaoApp { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emiteCNPJ", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmiteCNPJ { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitRazaoSocial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitRazaoSocial { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitFantasia", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitFantasia { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitEndLogradouro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitEndLogradouro { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitEndNumero", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitEndNumero { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitEndComplemento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitEndComplemento { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitEndBairro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitEndBairro { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitEndNomeMunicipio", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitEndNomeMunicipio { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitEndSiglaUF", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitEndSiglaUF { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitEndCEP", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitEndCEP { get; set; }
        
        [Newtonsoft.Json.JsonProperty("emitIE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmitIE { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destRua", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestRua { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destNumero", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestNumero { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destBairro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestBairro { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destNomeMunicipio", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestNomeMunicipio { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destCodMunicipio", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestCodMunicipio { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destSiglaUF", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestSiglaUF { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destCEP", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestCEP { get; set; }
        
        [Newtonsoft.Json.JsonProperty("destXnome", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DestXnome { get; set; }

        [Newtonsoft.Json.JsonProperty("codigoRegimeTributario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? CodigoRegimeTributario { get; set; }

        [Newtonsoft.Json.JsonProperty("listaItensNFE", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Collections.Generic.ICollection<NfeItem> ListaItensNFE { get; set; }
        
        [Newtonsoft.Json.JsonProperty("horarioSaidaEntrada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string HorarioSaidaEntrada { get; set; }

        [Newtonsoft.Json.JsonProperty("valorTroco", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorTroco { get; set; }

        [Newtonsoft.Json.JsonProperty("formaPagamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Collections.Generic.ICollection<FormaPagamentoClass> FormaPagamento { get; set; }
        
        [Newtonsoft.Json.JsonProperty("iCMSTot", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMSTotClass ICMSTot { get; set; }
        
        [Newtonsoft.Json.JsonProperty("siglaUF", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string SiglaUF { get; set; }
        
        [Newtonsoft.Json.JsonProperty("dataDeEmisao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.DateTimeOffset? DataDeEmisao { get; set; }
        
        [Newtonsoft.Json.JsonProperty("cpfCnpjCliente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CpfCnpjCliente { get; set; }

        [Newtonsoft.Json.JsonProperty("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Email { get; set; }

        [Newtonsoft.Json.JsonProperty("idOrganizacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdOrganizacao { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeOrganizacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeOrganizacao { get; set; }

        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdFilial { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeFilial { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroCaixa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroCaixa { get; set; }

        [Newtonsoft.Json.JsonProperty("valorTotal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorTotal { get; set; }

        [Newtonsoft.Json.JsonProperty("idOperador", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdOperador { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeOperador", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeOperador { get; set; }

        [Newtonsoft.Json.JsonProperty("origem", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Origem { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeDaMaquina", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeDaMaquina { get; set; }

        [Newtonsoft.Json.JsonProperty("ipMaquina", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IpMaquina { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class NfeItem 
    {
        [Newtonsoft.Json.JsonProperty("codigoPersonalizado", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CodigoPersonalizado { get; set; }
        
        [Newtonsoft.Json.JsonProperty("ean", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Ean { get; set; }
        
        [Newtonsoft.Json.JsonProperty("descricaoProduto", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DescricaoProduto { get; set; }
        
        [Newtonsoft.Json.JsonProperty("ncm", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Ncm { get; set; }
        
        [Newtonsoft.Json.JsonProperty("cfop", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cfop { get; set; }
        
        [Newtonsoft.Json.JsonProperty("unidadeVenda", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string UnidadeVenda { get; set; }
        
        [Newtonsoft.Json.JsonProperty("qtd", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double Qtd { get; set; }
        
        [Newtonsoft.Json.JsonProperty("precoVenda", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double PrecoVenda { get; set; }

        [Newtonsoft.Json.JsonProperty("undTributada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string UndTributada { get; set; }

        [Newtonsoft.Json.JsonProperty("qtdTributada", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? QtdTributada { get; set; }

        [Newtonsoft.Json.JsonProperty("valorTributado", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorTributado { get; set; }

        [Newtonsoft.Json.JsonProperty("freteValor", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? FreteValor { get; set; }

        [Newtonsoft.Json.JsonProperty("codigoCSOSN", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CodigoCSOSN { get; set; }

        [Newtonsoft.Json.JsonProperty("valorPis", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorPis { get; set; }

        [Newtonsoft.Json.JsonProperty("valorCofins", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorCofins { get; set; }

        [Newtonsoft.Json.JsonProperty("valorSeguro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorSeguro { get; set; }

        [Newtonsoft.Json.JsonProperty("valorOutro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorOutro { get; set; }

        [Newtonsoft.Json.JsonProperty("indTot", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IndTot { get; set; }

        [Newtonsoft.Json.JsonProperty("valorDesconto", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorDesconto { get; set; }

        [Newtonsoft.Json.JsonProperty("subTotal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? SubTotal { get; set; }

        [Newtonsoft.Json.JsonProperty("subTotalOutros", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? SubTotalOutros { get; set; }
        
        [Newtonsoft.Json.JsonProperty("iCMS00", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS00Class ICMS00 { get; set; }
        
        [Newtonsoft.Json.JsonProperty("iCMS10", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS10Class ICMS10 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMS20", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS20Class ICMS20 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMS30", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS30Class ICMS30 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMS40", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS40Class ICMS40 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMS51", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS51Class ICMS51 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMS60", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS60Class ICMS60 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMS70", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS70Class ICMS70 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMS90", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMS90Class ICMS90 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMSPart", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMSPartClass ICMSPart { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMSSN101", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMSSN101Class ICMSSN101 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMSSN102", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMSSN102Class ICMSSN102 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMSSN201", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMSSN201Class ICMSSN201 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMSSN202", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMSSN202Class ICMSSN202 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMSSN500", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMSSN500Class ICMSSN500 { get; set; }

        [Newtonsoft.Json.JsonProperty("iCMSSN900", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public ICMSSN900Class ICMSSN900 { get; set; }
        
        [Newtonsoft.Json.JsonProperty("iPI", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public IPIClass IPI { get; set; }
        
        [Newtonsoft.Json.JsonProperty("iPITrib", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public IPITribClass IPITrib { get; set; }
        
        [Newtonsoft.Json.JsonProperty("iPINT", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public IPINTClass IPINT { get; set; }

        [Newtonsoft.Json.JsonProperty("pISAliq", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public PISAliqClass PISAliq { get; set; }
        
        [Newtonsoft.Json.JsonProperty("pISQtde", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public PISQtdeClass PISQtde { get; set; }
        
        [Newtonsoft.Json.JsonProperty("pISNT", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public PISNTClass PISNT { get; set; }
        
        [Newtonsoft.Json.JsonProperty("pISOutr", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public PISOutrClass PISOutr { get; set; }
        
        [Newtonsoft.Json.JsonProperty("cOFINSAliq", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public COFINSAliqClass COFINSAliq { get; set; }
        
        [Newtonsoft.Json.JsonProperty("cOFINSQtde", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public COFINSQtdeClass COFINSQtde { get; set; }
        
        [Newtonsoft.Json.JsonProperty("cOFINSNT", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public COFINSNTClass COFINSNT { get; set; }
        
        [Newtonsoft.Json.JsonProperty("cOFINSOutr", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public COFINSOutrClass COFINSOutr { get; set; }
    }

    
    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ReemitirNFCeInput 
    {
        [Newtonsoft.Json.JsonProperty("uuid", Required = Newtonsoft.Json.Required.Always, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Guid Uuid { get; set; }
    }
    

    
    [System.CodeDom.Compiler.GeneratedCode("NSwag", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ApiException : System.Exception
    {
        public int StatusCode { get; private set; }
        public string Response { get; private set; }
        public System.Collections.Generic.IReadOnlyDictionary<string, System.Collections.Generic.IEnumerable<string>> Headers { get; private set; }

        public ApiException(string message, int statusCode, string response, System.Collections.Generic.IReadOnlyDictionary<string, System.Collections.Generic.IEnumerable<string>> headers, System.Exception innerException)
            : base(message + "\n\nStatus: " + statusCode + "\nResponse: \n" + ((response == null) ? "(null)" : response.Substring(0, response.Length >= 512 ? 512 : response.Length)), innerException)
        {
            StatusCode = statusCode;
            Response = response;
            Headers = headers;
        }

        public override string ToString()
        {
            return string.Format("HTTP Response: \n\n{0}\n\n{1}", Response, base.ToString());
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("NSwag", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ApiException<TResult> : ApiException
    {
        public TResult Result { get; private set; }

        public ApiException(string message, int statusCode, string response, System.Collections.Generic.IReadOnlyDictionary<string, System.Collections.Generic.IEnumerable<string>> headers, TResult result, System.Exception innerException)
            : base(message, statusCode, response, headers, innerException)
        {
            Result = result;
        }
    }

}
