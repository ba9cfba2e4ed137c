namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CancelarNFCeInput 
    {
        /// <summary>
        /// UUID/ID único da nota que se deseja cancelar
        /// </summary>
        [Newtonsoft.Json.JsonProperty("uuid", Required = Newtonsoft.Json.Required.Always)]
        [System.ComponentModel.DataAnnotations.Required(AllowEmptyStrings = true)]
        public System.Guid Uuid { get; set; }
    
        /// <summary>
        /// Motivo que gerou o cancelamento (mínimo 15 caractéres)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("motivoCancelamento", Required = Newtonsoft.Json.Required.AllowNull)]
        public string MotivoCancelamento { get; set; }
    }

}
