// Stand-in for the ERP REST API (002) and the NFC-e API (003): placeholder, being written.
public static class RestApi
{
    public static void Map(WebApplication app) { }
}
