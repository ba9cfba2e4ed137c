using System.ComponentModel.DataAnnotations;

namespace IntegracaoApiErp
{
    #pragma warning disable // Disable all warnings

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ComposicaoValoresPrestacao_EmissaoCte 
    {
        #pragma warning restore
        [Newtonsoft.Json.JsonProperty("nome", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Nome { get; set; }
    
            [Newtonsoft.Json.JsonProperty("valor", Required = Newtonsoft.Json.Required.Always)]
            public double Valor { get; set; }
    }
}
