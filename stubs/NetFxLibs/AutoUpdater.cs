// Stand-in for AutoUpdater.NET, not the real updater: it reads the update description (XML with <version> and <url>)
// at the address given and tells whether a newer version than InstalledVersion exists; without network it says so.
using System;
using System.Net;
using System.Windows.Forms;
using System.Xml.Linq;

namespace AutoUpdaterDotNET
{
    public static class AutoUpdater
    {
        public static Version InstalledVersion { get; set; }

        public static void Start(string appCast)
        {
            string message;
            try
            {
                using (var client = new WebClient())
                {
                    var item = XDocument.Parse(client.DownloadString(appCast)).Root;
                    var version = new Version(((string)item.Element("version")).Trim());
                    message = version > InstalledVersion
                        ? "Nova versão " + version + " disponível em " + (string)item.Element("url")
                        : "O sistema já está na versão mais recente.";
                }
            }
            catch (Exception ex)
            {
                message = "Não foi possível verificar atualizações: " + ex.Message;
            }
            MessageBox.Show(message, "Atualização");
        }
    }
}
