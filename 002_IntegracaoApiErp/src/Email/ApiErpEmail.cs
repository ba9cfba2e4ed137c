/*
 * Sends one email request through the client built by the base class and returns the API's reply.
 */
namespace IntegracaoApiErp.Email
{
    public class ApiErpEmail : ApiErp
    {
        public ApiErpEmail(string baseUrl, string clientKey) : base(baseUrl, clientKey)
        {
        }

        public RetornoApi enviarEmailPdf(EmailRequest input)
        {
            var client = newClient();
            // EmailAsync takes a list, so the single input is wrapped; Result blocks until the
            // call completes.
            return client.EmailAsync(new System.Collections.Generic.List<EmailRequest>
            {
                input
            }).Result;
        }
    }
}
