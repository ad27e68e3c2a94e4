// Stands in for the order hub: the ASP.NET SignalR 2 server that the service's clsClientSignalRManager
// joins. It speaks the SignalR 2 protocol over HTTP (negotiate, connect/reconnect, start, poll, ping,
// abort) with the server-sent events and long polling transports, and keeps each connection open
// (with keep-alives) until its client aborts it. Usage: signalrhub --port 8084 [--hub OrderHub]
// [--disconnect 30] (the seconds a client goes on reconnecting after the hub is gone)
using System.Collections.Concurrent;
using System.Net;
using System.Text;
using System.Text.Json;

namespace SignalRHubStandIn;

/// <summary>
/// Each request runs on its own task and is dispatched on the last segment of its path. Negotiate
/// hands out an id, connect and reconnect hold a server-sent events stream open with keep-alives
/// under a token kept in Connections, and abort cancels that token, which ends the stream and any
/// poll that is waiting.
/// </summary>
static class Program
{
    const double KeepAliveSeconds = 20, PollSeconds = 30;
    static double DisconnectSeconds = 30;
    static readonly ConcurrentDictionary<string, CancellationTokenSource> Connections = new();
    static string Hub = "OrderHub";
    static long MessageId;

    static int Main(string[] args)
    {
        int port = 8084;
        for (int i = 0; i + 1 < args.Length; i++)
        {
            if (args[i] == "--port") port = int.Parse(args[++i]);
            else if (args[i] == "--hub") Hub = args[++i];
            else if (args[i] == "--disconnect") DisconnectSeconds = double.Parse(args[++i]);
        }
        var listener = new HttpListener();
        listener.Prefixes.Add($"http://127.0.0.1:{port}/");
        listener.Start();
        Console.WriteLine($"SignalR hub stand-in listening on http://127.0.0.1:{port}/signalr, hub {Hub}");
        while (true)
        {
            var ctx = listener.GetContext();
            Task.Run(() => Handle(ctx));
        }
    }

    static async Task Handle(HttpListenerContext ctx)
    {
        var q = ctx.Request.QueryString;
        string action = ctx.Request.Url.AbsolutePath.TrimEnd('/');
        action = action.Substring(action.LastIndexOf('/') + 1);
        string id = q["connectionToken"] ?? "";
        try
        {
            switch (action)
            {
                case "negotiate":
                    string bad = HubNames(q["connectionData"]).FirstOrDefault(h => !h.Equals(Hub, StringComparison.OrdinalIgnoreCase));
                    if (bad != null) { await Reply(ctx, 500, "text/plain", $"'{bad}' Hub could not be resolved."); return; }
                    // The token is the bare connection id and is taken as given on later requests;
                    // ASP.NET SignalR hands out a protected token and rejects one it cannot read.
                    string cid = Guid.NewGuid().ToString();
                    await Reply(ctx, 200, "application/json", JsonSerializer.Serialize(new
                    {
                        Url = "/signalr", ConnectionToken = cid, ConnectionId = cid,
                        KeepAliveTimeout = KeepAliveSeconds, DisconnectTimeout = DisconnectSeconds,
                        ConnectionTimeout = 110.0, TryWebSockets = false,
                        ProtocolVersion = q["clientProtocol"] ?? "1.5",
                        TransportConnectTimeout = 5.0, LongPollDelay = 0.0
                    }));
                    return;
                case "connect":
                case "reconnect":
                    await Connect(ctx, id, q["transport"], action == "connect");
                    return;
                case "start":
                    await Reply(ctx, 200, "application/json", "{\"Response\":\"started\"}");
                    return;
                case "ping":
                    await Reply(ctx, 200, "application/json", "{\"Response\":\"pong\"}");
                    return;
                case "poll":
                    if (Connections.TryGetValue(id, out var cts))
                        try { await Task.Delay(TimeSpan.FromSeconds(PollSeconds), cts.Token); } catch (TaskCanceledException) { }
                    await Reply(ctx, 200, "application/json", Message(false));
                    return;
                case "abort":
                    if (Connections.TryRemove(id, out var gone)) { gone.Cancel(); Console.WriteLine($"abort {id}"); }
                    await Reply(ctx, 200, "text/plain", "");
                    return;
                // Send gets 404 here, so hub method calls from the client fail, and no reply ever
                // carries a message; ASP.NET SignalR handles both.
                default:
                    await Reply(ctx, 404, "text/plain", "");
                    return;
            }
        }
        catch (Exception ex) when (ex is HttpListenerException || ex is IOException || ex is ObjectDisposedException)
        {
            // the client went away
        }
    }

    static async Task Connect(HttpListenerContext ctx, string id, string transport, bool isNew)
    {
        if (transport != "serverSentEvents" && transport != "longPolling")
        {
            await Reply(ctx, 400, "text/plain", "Protocol error: Unknown transport.");
            return;
        }
        var cts = Connections.GetOrAdd(id, _ => new CancellationTokenSource());
        Console.WriteLine($"{(isNew ? "connect" : "reconnect")} {id} {transport} hub {Hub}");
        if (transport == "longPolling")
        {
            await Reply(ctx, 200, "application/json", Message(isNew));
            return;
        }
        var resp = ctx.Response;
        resp.ContentType = "text/event-stream";
        resp.SendChunked = true;
        var output = resp.OutputStream;
        await Write(output, "data: initialized\n\n");
        await Write(output, "data: " + Message(isNew) + "\n\n");
        try
        {
            while (true)
            {
                await Task.Delay(TimeSpan.FromSeconds(KeepAliveSeconds / 3), cts.Token);
                await Write(output, "data: {}\n\n");
            }
        }
        catch (TaskCanceledException) { }
        finally
        {
            Connections.TryRemove(KeyValuePair.Create(id, cts));
            try { resp.Close(); } catch { }
        }
    }

    // A persistent response: the message id, the init flag on a connection's first response, no messages.
    static string Message(bool init) =>
        "{\"C\":\"" + Interlocked.Increment(ref MessageId) + "\"" + (init ? ",\"S\":1" : "") + ",\"M\":[]}";

    static IEnumerable<string> HubNames(string connectionData)
    {
        if (string.IsNullOrEmpty(connectionData)) yield break;
        foreach (var hub in JsonDocument.Parse(connectionData).RootElement.EnumerateArray())
            foreach (var p in hub.EnumerateObject())
                if (p.Name.Equals("name", StringComparison.OrdinalIgnoreCase)) yield return p.Value.GetString();
    }

    static async Task Write(Stream output, string text)
    {
        var b = Encoding.UTF8.GetBytes(text);
        await output.WriteAsync(b);
        await output.FlushAsync();
    }

    static async Task Reply(HttpListenerContext ctx, int status, string type, string body)
    {
        var b = Encoding.UTF8.GetBytes(body);
        ctx.Response.StatusCode = status;
        ctx.Response.ContentType = type;
        ctx.Response.ContentLength64 = b.Length;
        await ctx.Response.OutputStream.WriteAsync(b);
        ctx.Response.Close();
    }
}
