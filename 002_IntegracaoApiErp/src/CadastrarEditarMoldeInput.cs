using System;
using System.ComponentModel.DataAnnotations;

namespace IntegracaoApiErp
{
    #pragma warning disable // Disable all warnings

    /// <summary>
    /// Represents a request to save a template.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CadastrarEditarMoldeInput 
    {
        #pragma warning restore
        [Newtonsoft.Json.JsonProperty("uuidMolde", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Guid? UuidMolde { get; set; }
    
            [Newtonsoft.Json.JsonProperty("nome", Required = Newtonsoft.Json.Required.AllowNull)]
            public string Nome { get; set; }
    
            [Newtonsoft.Json.JsonProperty("largura", Required = Newtonsoft.Json.Required.Always)]
            public double Largura { get; set; }
    
            [Newtonsoft.Json.JsonProperty("altura", Required = Newtonsoft.Json.Required.Always)]
            public double Altura { get; set; }
    
            [Newtonsoft.Json.JsonProperty("numCol", Required = Newtonsoft.Json.Required.Always)]
            public int NumCol { get; set; }
    
            [Newtonsoft.Json.JsonProperty("espacamento", Required = Newtonsoft.Json.Required.Always)]
            public double Espacamento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("x_nomeProduto", Required = Newtonsoft.Json.Required.Always)]
            public double X_nomeProduto { get; set; }
    
            [Newtonsoft.Json.JsonProperty("y_nomeProduto", Required = Newtonsoft.Json.Required.Always)]
            public double Y_nomeProduto { get; set; }
    
            [Newtonsoft.Json.JsonProperty("x_dataVencimento", Required = Newtonsoft.Json.Required.Always)]
            public double X_dataVencimento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("y_dataVencimento", Required = Newtonsoft.Json.Required.Always)]
            public double Y_dataVencimento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("x_preco", Required = Newtonsoft.Json.Required.Always)]
            public double X_preco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("y_preco", Required = Newtonsoft.Json.Required.Always)]
            public double Y_preco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("x_CodBarras", Required = Newtonsoft.Json.Required.Always)]
            public double X_CodBarras { get; set; }
    
            [Newtonsoft.Json.JsonProperty("y_CodBarras", Required = Newtonsoft.Json.Required.Always)]
            public double Y_CodBarras { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontSizeNomeProduto", Required = Newtonsoft.Json.Required.Always)]
            public double FontSizeNomeProduto { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontSizeDataVencimento", Required = Newtonsoft.Json.Required.Always)]
            public double FontSizeDataVencimento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontSizePreco", Required = Newtonsoft.Json.Required.Always)]
            public double FontSizePreco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontWreigthNomeProduto", Required = Newtonsoft.Json.Required.AllowNull)]
            public string FontWreigthNomeProduto { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontWreigthDataVencimento", Required = Newtonsoft.Json.Required.AllowNull)]
            public string FontWreigthDataVencimento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontWreigthPreco", Required = Newtonsoft.Json.Required.AllowNull)]
            public string FontWreigthPreco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontNomeProduto", Required = Newtonsoft.Json.Required.AllowNull)]
            public string FontNomeProduto { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontDataVencimento", Required = Newtonsoft.Json.Required.AllowNull)]
            public string FontDataVencimento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fontPreco", Required = Newtonsoft.Json.Required.AllowNull)]
            public string FontPreco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("textoExemploNomeProduto", Required = Newtonsoft.Json.Required.AllowNull)]
            public string TextoExemploNomeProduto { get; set; }
    
            [Newtonsoft.Json.JsonProperty("textoExemploDataVencimento", Required = Newtonsoft.Json.Required.AllowNull)]
            public string TextoExemploDataVencimento { get; set; }
    
            [Newtonsoft.Json.JsonProperty("textoExemploPreco", Required = Newtonsoft.Json.Required.AllowNull)]
            public string TextoExemploPreco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("habilitaCodBarras", Required = Newtonsoft.Json.Required.Always)]
            public bool HabilitaCodBarras { get; set; }
    
            [Newtonsoft.Json.JsonProperty("habilitaPreco", Required = Newtonsoft.Json.Required.Always)]
            public bool HabilitaPreco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("habilitaDataValidade", Required = Newtonsoft.Json.Required.Always)]
            public bool HabilitaDataValidade { get; set; }
    
            [Newtonsoft.Json.JsonProperty("alturaCodBarras", Required = Newtonsoft.Json.Required.Always)]
            public double AlturaCodBarras { get; set; }
    
            [Newtonsoft.Json.JsonProperty("larguraCodBarras", Required = Newtonsoft.Json.Required.Always)]
            public double LarguraCodBarras { get; set; }
    
            [Newtonsoft.Json.JsonProperty("exibirCodEanNumerico", Required = Newtonsoft.Json.Required.Always)]
            public bool ExibirCodEanNumerico { get; set; }
    
            [Newtonsoft.Json.JsonProperty("formatoCodBarras", Required = Newtonsoft.Json.Required.AllowNull)]
            public string FormatoCodBarras { get; set; }
    
            [Newtonsoft.Json.JsonProperty("textPreNomeProduto", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public string TextPreNomeProduto { get; set; }
    
            [Newtonsoft.Json.JsonProperty("textPrePreco", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public string TextPrePreco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("textPreDataValidade", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public string TextPreDataValidade { get; set; }
    
            [Newtonsoft.Json.JsonProperty("limiteCharPorLinha", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? LimiteCharPorLinha { get; set; }
    
            [Newtonsoft.Json.JsonProperty("limiteCharTotal", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public int? LimiteCharTotal { get; set; }
    }
}
