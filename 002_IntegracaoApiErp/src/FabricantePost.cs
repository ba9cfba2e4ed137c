namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class FabricantePost
    {
        [Newtonsoft.Json.JsonProperty("nome", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Nome { get; set; }

        [Newtonsoft.Json.JsonProperty("tipoFabricante", Required = Newtonsoft.Json.Required.Always)]
        public TipoFabricante TipoFabricante { get; set; }

        [Newtonsoft.Json.JsonProperty("idFuncionario", Required = Newtonsoft.Json.Required.Always)]
        public int IdFuncionario { get; set; }

    }
}
