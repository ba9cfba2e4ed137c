// Stand-in for the back office's SOAP services: placeholder, being written.
public static class SoapServices
{
    public static void Map(WebApplication app) { }
}
