using System.ComponentModel.DataAnnotations;

namespace IntegracaoApiErp
{
    #pragma warning disable // Disable all warnings

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CadastrarOSVeiculoInput 
    {
        #pragma warning restore
        [Newtonsoft.Json.JsonProperty("idCliente", Required = Newtonsoft.Json.Required.Always)]
        public int IdCliente { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idFabricante", Required = Newtonsoft.Json.Required.Always)]
            public int IdFabricante { get; set; }
    
            [Newtonsoft.Json.JsonProperty("fabricante", Required = Newtonsoft.Json.Required.AllowNull)]
            public string Fabricante { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idFuncionarioCadastro", Required = Newtonsoft.Json.Required.Always)]
            public int IdFuncionarioCadastro { get; set; }
    
            [Newtonsoft.Json.JsonProperty("placa", Required = Newtonsoft.Json.Required.AllowNull)]
            public string Placa { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idModelo", Required = Newtonsoft.Json.Required.Always)]
            public int IdModelo { get; set; }
    
            [Newtonsoft.Json.JsonProperty("modelo", Required = Newtonsoft.Json.Required.AllowNull)]
            public string Modelo { get; set; }
    }
}
