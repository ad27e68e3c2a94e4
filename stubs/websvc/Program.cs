// Stands in for the outside services that the programs reach over the network, all on this machine:
// one HTTP listener (on one or more ports) for the HQ web service and the member web service (SOAP,
// told apart by the operation), the e-order HTTP API, the cloud upload page, Postchat, the Fiuu QR
// gateway, the SMS hub and the C2B pay service; an SMTP server that keeps each mail it receives; an FTP server that keeps
// each file it is sent. What they answer comes from what they were sent, kept in the data folder.
// Usage: [OPENSSL_CONF=tls1.cnf] websvc [--http 8081,8082,8083,8092] [--smtp 2525] [--ftp 2121] [--data folder]
//               [--sql "Data Source=127.0.0.1,14330;User ID=sa;Password=x"] [--hqdb "{db}_{mcht}"] [--qrkey key]
using System.Net;
using System.Text;
using System.Text.Json.Nodes;

namespace WebSvcStandIn;

static class Program
{
    public static string Data = Path.GetFullPath("websvc-data");
    public static string SqlConn = "Data Source=127.0.0.1,14330;User ID=sa;Password=sa";
    public static string HqDb = "{db}_{mcht}";
    public static string QrKey = "";

    static async Task<int> Main(string[] args)
    {
        string http = "8081,8082,8083,8092";
        int smtp = 2525, ftp = 2121;
        for (int i = 0; i + 1 < args.Length; i++)
        {
            switch (args[i])
            {
                case "--http": http = args[++i]; break;
                case "--smtp": smtp = int.Parse(args[++i]); break;
                case "--ftp": ftp = int.Parse(args[++i]); break;
                case "--data": Data = Path.GetFullPath(args[++i]); break;
                case "--sql": SqlConn = args[++i]; break;
                case "--hqdb": HqDb = args[++i]; break;
                case "--qrkey": QrKey = args[++i]; break;
            }
        }
        Directory.CreateDirectory(Data);
        Services.MakeSmsDb();
        var listener = new HttpListener();
        foreach (var p in http.Split(',', StringSplitOptions.RemoveEmptyEntries))
            listener.Prefixes.Add($"http://127.0.0.1:{p.Trim()}/");
        listener.Start();
        Console.WriteLine($"HTTP services on 127.0.0.1 port(s) {http}; data in {Data}");
        if (smtp > 0 && Environment.GetEnvironmentVariable("OPENSSL_CONF") == null)
            Console.WriteLine("Warning: OPENSSL_CONF is not set; Mono's SmtpClient (TLS 1.0) can't connect. Start with OPENSSL_CONF=stubs/websvc/tls1.cnf.");
        if (smtp > 0) await Mail.StartSmtp(smtp);
        if (ftp > 0) await Mail.StartFtp(ftp);
        while (true)
        {
            var ctx = await listener.GetContextAsync();
            _ = Task.Run(() => Handle(ctx));
        }
    }

    static async Task Handle(HttpListenerContext ctx)
    {
        var req = ctx.Request;
        string path = req.Url.AbsolutePath;
        try
        {
            byte[] body;
            using (var ms = new MemoryStream()) { await req.InputStream.CopyToAsync(ms); body = ms.ToArray(); }
            Console.WriteLine($"{req.HttpMethod} {req.Url}");
            if (path.EndsWith(".asmx", StringComparison.OrdinalIgnoreCase))
            {
                // A GET here gives only the text "web service", whereas an ASMX service answers a
                // GET on its .asmx page with an HTML help page listing its operations.
                if (req.HttpMethod != "POST") { Reply(ctx, 200, "text/plain", "web service"); return; }
                // The operation is chosen from the first element inside the SOAP body, and the
                // SOAPAction header appears only in the fault text for an unknown operation,
                // whereas ASMX by default routes a request by its SOAPAction header.
                var (status, xml) = Soap.Dispatch(body, req.Headers["SOAPAction"]);
                Reply(ctx, status, "text/xml; charset=utf-8", xml);
            }
            else if (path.Equals("/upload.aspx", StringComparison.OrdinalIgnoreCase))
                Reply(ctx, 200, "text/plain", Services.Upload(req.ContentType, body));
            else if (path.Equals("/api/message", StringComparison.OrdinalIgnoreCase))
                Reply(ctx, 200, "application/json", Services.Postchat(req.HttpMethod, Encoding.UTF8.GetString(body), req.QueryString["accountToken"]));
            else if (path.StartsWith("/fiuu/", StringComparison.OrdinalIgnoreCase))
            {
                var (type, bytes) = Services.Fiuu(path.Substring(6), Encoding.UTF8.GetString(body), req.Url.Query, BaseUrl(req));
                if (bytes == null) Reply(ctx, 404, "text/plain", "not found");
                else Reply(ctx, 200, type, bytes);
            }
            else if (path.StartsWith("/sms/api/SmsHub/", StringComparison.OrdinalIgnoreCase))
                Reply(ctx, 200, "text/plain", Services.Sms(path.Substring(16), req.QueryString["code"], req.QueryString["amount"]));
            else if (path.StartsWith("/images/", StringComparison.OrdinalIgnoreCase))
            {
                var file = Path.Combine(Data, "images", Path.GetFileName(Uri.UnescapeDataString(path.Substring(8))));
                if (File.Exists(file)) Reply(ctx, 200, "application/octet-stream", File.ReadAllBytes(file));
                else Reply(ctx, 404, "text/plain", "not found");
            }
            else if (path.StartsWith("/c2b/api/", StringComparison.OrdinalIgnoreCase))
                Reply(ctx, 200, "application/json", C2B.Handle(path.Substring(9), Encoding.UTF8.GetString(body)));
            else if (path.StartsWith("/api/", StringComparison.OrdinalIgnoreCase))
                Reply(ctx, 200, "application/json", EOrder.Handle(path.Substring(5), req.ContentType, body, BaseUrl(req)));
            else Reply(ctx, 404, "text/plain", "not found");
        }
        catch (Exception e)
        {
            Console.WriteLine($"{path}: {e}");
            try { Reply(ctx, 500, "text/plain", e.Message); } catch { }
        }
    }

    static string BaseUrl(HttpListenerRequest req) => req.Url.GetLeftPart(UriPartial.Authority);

    static void Reply(HttpListenerContext ctx, int status, string type, string text) => Reply(ctx, status, type, Encoding.UTF8.GetBytes(text));

    static void Reply(HttpListenerContext ctx, int status, string type, byte[] bytes)
    {
        ctx.Response.StatusCode = status;
        ctx.Response.ContentType = type;
        ctx.Response.ContentLength64 = bytes.Length;
        ctx.Response.OutputStream.Write(bytes);
        ctx.Response.Close();
    }

    // The parts of a multipart/form-data body: field name, file name (or null), contents.
    public static List<(string Name, string File, byte[] Data)> Multipart(string contentType, byte[] body)
    {
        var parts = new List<(string, string, byte[])>();
        int b = contentType?.IndexOf("boundary=", StringComparison.OrdinalIgnoreCase) ?? -1;
        if (b < 0) return parts;
        var delim = Encoding.ASCII.GetBytes("--" + contentType.Substring(b + 9).Trim('"'));
        int pos = IndexOf(body, delim, 0);
        while (pos >= 0)
        {
            int start = pos + delim.Length;
            if (start + 1 < body.Length && body[start] == '-' && body[start + 1] == '-') break;
            int headEnd = IndexOf(body, "\r\n\r\n"u8.ToArray(), start);
            int next = IndexOf(body, delim, headEnd);
            if (headEnd < 0 || next < 0) break;
            string head = Encoding.UTF8.GetString(body, start, headEnd - start);
            int dataEnd = next - 2; // the CRLF before the next boundary
            parts.Add((HeadValue(head, "name"), HeadValue(head, "filename"), body[(headEnd + 4)..Math.Max(headEnd + 4, dataEnd)]));
            pos = next;
        }
        return parts;
    }

    static string HeadValue(string head, string key)
    {
        int i = head.IndexOf("; " + key + "=\"", StringComparison.OrdinalIgnoreCase);
        if (i < 0) return null;
        i += key.Length + 4;
        return head.Substring(i, head.IndexOf('"', i) - i);
    }

    static int IndexOf(byte[] hay, byte[] needle, int from)
    {
        if (from < 0) return -1;
        return hay.AsSpan(from).IndexOf(needle) is var i and >= 0 ? from + i : -1;
    }
}

// A JSON document in the data folder, read and written whole under one lock.
static class Store
{
    static readonly object Gate = new();

    public static T Use<T>(string name, Func<JsonObject, T> f)
    {
        lock (Gate)
        {
            var file = Path.Combine(Program.Data, name);
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            var doc = File.Exists(file) ? JsonNode.Parse(File.ReadAllText(file)).AsObject() : new JsonObject();
            var r = f(doc);
            File.WriteAllText(file, doc.ToJsonString(new() { WriteIndented = true }));
            return r;
        }
    }

    public static JsonArray List(JsonObject doc, string key) => (doc[key] ??= new JsonArray()).AsArray();

    public static long NextId(JsonObject doc, string key)
    {
        long n = (doc["next_" + key]?.GetValue<long>() ?? 0) + 1;
        doc["next_" + key] = n;
        return n;
    }
}
