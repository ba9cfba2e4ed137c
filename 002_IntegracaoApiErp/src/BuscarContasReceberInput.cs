using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;

namespace IntegracaoApiErp
{
    #pragma warning disable // Disable all warnings

    /// <summary>
    /// Representa uma entrada de dados para busca de dados de conta a receber.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class BuscarContasReceberInput 
    {
        #pragma warning restore
        [Newtonsoft.Json.JsonProperty("consideraSomenteValorParcial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public bool? ConsideraSomenteValorParcial { get; set; }
    
            [Newtonsoft.Json.JsonProperty("listaContaDesativadaPorRefaturamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public bool? ListaContaDesativadaPorRefaturamento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("listaSomenteQTDParcelasMaiorZero", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public bool? ListaSomenteQTDParcelasMaiorZero { get; set; }
    
            [Newtonsoft.Json.JsonProperty("buscaSomenteOrigemPedidoVenda", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public bool? BuscaSomenteOrigemPedidoVenda { get; set; }
    
            [Newtonsoft.Json.JsonProperty("statusPagamentoBool", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public bool? StatusPagamentoBool { get; set; }
    
            [Newtonsoft.Json.JsonProperty("listaContaRefaturadas", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public bool? ListaContaRefaturadas { get; set; }
    
            [Newtonsoft.Json.JsonProperty("listaContasNaoAgrupasParaExtraBancario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public bool? ListaContasNaoAgrupasParaExtraBancario { get; set; }
    
            [Newtonsoft.Json.JsonProperty("status", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public string Status { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idContaReceber", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdContaReceber { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idCliente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdCliente { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataLancamentoDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public DateTimeOffset? DataLancamentoDe { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataLancamentoAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public DateTimeOffset? DataLancamentoAte { get; set; }
    
            [Newtonsoft.Json.JsonProperty("valorDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public double? ValorDe { get; set; }
    
            [Newtonsoft.Json.JsonProperty("valorAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public double? ValorAte { get; set; }
    
            [Newtonsoft.Json.JsonProperty("filiais", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public System.Collections.Generic.ICollection<int> Filiais { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idFormaPagamentoFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdFormaPagamentoFilial { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idPedidoVendaFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public string IdPedidoVendaFilial { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idPedidoVenda", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdPedidoVenda { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idOperadorCaixaRecebimentoPagamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdOperadorCaixaRecebimentoPagamento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("numeroCaixaRecebimentoOperador", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? NumeroCaixaRecebimentoOperador { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idFormaPagamentoPrincipal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdFormaPagamentoPrincipal { get; set; }
    
            [Newtonsoft.Json.JsonProperty("qtdDiasEmAtraso", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? QtdDiasEmAtraso { get; set; }
    
            [Newtonsoft.Json.JsonProperty("qtdDiasVencer", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? QtdDiasVencer { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idVendedor", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdVendedor { get; set; }
    
            [Newtonsoft.Json.JsonProperty("numeroNotaFiscal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? NumeroNotaFiscal { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idContaBancaria", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdContaBancaria { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idOs", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdOs { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idParcela", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdParcela { get; set; }
    
            [Newtonsoft.Json.JsonProperty("marcadoresPedidoIN", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public System.Collections.Generic.ICollection<int> MarcadoresPedidoIN { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idTroca", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? IdTroca { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataCreditoDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public DateTimeOffset? DataCreditoDe { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataCreditoAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public DateTimeOffset? DataCreditoAte { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataFechamentoCaixaDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public DateTimeOffset? DataFechamentoCaixaDe { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataFechamentoCaixaAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public DateTimeOffset? DataFechamentoCaixaAte { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataVencimentoDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
            public DateTimeOffset? DataVencimentoDe { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataVencimentoAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
            public DateTimeOffset? DataVencimentoAte { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
            public DateTimeOffset? DataDe { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            [Newtonsoft.Json.JsonConverter(typeof(DateFormatConverter))]
            public DateTimeOffset? DataAte { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataPagamentoDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public DateTimeOffset? DataPagamentoDe { get; set; }
    
            [Newtonsoft.Json.JsonProperty("dataPagamentoAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public DateTimeOffset? DataPagamentoAte { get; set; }
    }
}
