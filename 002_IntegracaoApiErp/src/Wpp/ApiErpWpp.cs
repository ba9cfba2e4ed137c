/*
 * Sends one Wpp message input through the client built by the base class and returns the API's
 * reply.
 */
namespace IntegracaoApiErp.Wpp
{
    public class ApiErpWpp : ApiErp
    {
        public ApiErpWpp(string baseUrl, string clientKey) : base(baseUrl, clientKey)
        {
        }

        public RetornoApi enviarPdfWpp(MsgWppInput msgWppInput)
        {
            var client = newClient();
            // WppAsync takes a list, so the single input is wrapped; Result blocks until the call
            // completes.
            return client.WppAsync(new System.Collections.Generic.List<MsgWppInput>
            {
                msgWppInput
            }).Result;
        }
    }
}
