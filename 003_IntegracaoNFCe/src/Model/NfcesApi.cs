/*
 * Holds one NFC-e record as a plain property bag with no logic of its own: identifiers, operator
 * and machine details, the JSON and XML payloads, authorization and cancellation status, and the
 * returned protocols and messages.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace IntegracaoNFCe.Model
{
    /// <summary>
    /// With no access modifier the class is internal, so only code in the same assembly can use it.
    /// </summary>
    class NfcesApi
    {
        /// <summary>
        /// A non-nullable int, so an unset id reads as 0 rather than null.
        /// </summary>
        public int IdNfce { get; set; }
        public int? IdOrganizacao { get; set; }
        public String NomeOrg { get; set; }
        public int? IdFilial { get; set; }
        public String NomeFilial { get; set; }
        public int? NumeroCaixa { get; set; }
        public int? IdOperador { get; set; }
        public String NomeOperador { get; set; }
        public String Origem { get; set; }
        public decimal? ValorTotal { get; set; }
        /// <summary>
        /// Non-nullable, so an unassigned value reads as DateTime.MinValue, unlike the nullable
        /// dates below.
        /// </summary>
        public DateTime DataRegistroBd { get; set; }
        public string Chave { get; set; }
        public string JsonParaEnvio { get; set; }
        public int? StatusAutorizacao { get; set; }
        public DateTime? DataAutorizacao { get; set; }
        public int? StatusCancelamento { get; set; }
        public DateTime? DataCancelamento { get; set; }
        public string RetornoJsonSefaz { get; set; }
        public DateTime? RetornoDataSefaz { get; set; }
        public string Jsonautorizacao { get; set; }
        public string Jsoncancelamento { get; set; }
        public string ProtocoloAutorizacaoSefaz { get; set; }
        public string ProtocoloCancelamentoSefaz { get; set; }
        public string MotivoCancelamento { get; set; }
        public String NomeDaMaquina { get; set; }
        public String IpMaquina { get; set; }
        public string XmlProc { get; set; }
        public string Email { get; set; }
        public string CpfCnpj { get; set; }
        public string RetornoValidacaoSchema { get; set; }
        public String IdNfceNuvemFiscal { get; set; }
        public Guid? Uuid { get; set; }
        public string MotivoRejeicao { get; set; }
        public DateTime? DataRegistroRejeicao { get; set; }
        public string JsonParaEnvioOriginal { get; set; }
        /// <summary>
        /// A byte, so it defaults to 0 and holds only values 0 to 255.
        /// </summary>
        public Byte IntegracaoErp { get; set; }
        public Int32? NumNota { get; set; }
        public String RetornoValidacaoNuvemFiscal { get; set; }
    }
}
