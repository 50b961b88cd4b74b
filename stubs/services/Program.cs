// Stand-in server for the outside services the program calls (marketplaces, carriers, 3PL warehouses,
// the Pegaso catalogue, ...). Each file maps the endpoints of one family through a static Map(WebApplication);
// each endpoint works on its input and keeps what it was sent in memory.
var app = WebApplication.CreateBuilder(args).Build();
app.MapGet("/", () => "ok");
foreach (var t in typeof(Program).Assembly.GetTypes())
    t.GetMethod("Map", new[] { typeof(WebApplication) })?.Invoke(null, new object[] { app });
app.Run();
