// Stand-in for the shop's back office (retaguarda), not the real service: it serves on 127.0.0.1 the SOAP services
// of 001_frentecaixa (SoapServices*.cs), the ERP REST API of 002 and the NFC-e API of 003 (RestApi*.cs),
// keeping what it is sent in memory and answering from that and from seed.json.
// Run: dotnet run --project stubs/Retaguarda -- --urls http://127.0.0.1:8085
var builder = WebApplication.CreateBuilder(args);
var app = builder.Build();
RestApi.Map(app);
SoapServices.Map(app);
app.Run();
