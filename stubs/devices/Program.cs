// Stands in for the devices on the counter. The card terminal that clsPMA talks to over TCP: it takes the
// ECR's sale frame (STX STX 'V', type, ECR transaction number, amount in cents, ETX, XOR check byte) and
// answers with a sale frame for the card held at the terminal (--card), approved with this terminal's
// next invoice number. The pole display that clsVFD writes to on a serial port: here the far end of a pty
// pair made by socat; form feed clears it, a line break goes to its second line, and what it shows is
// kept in <data>/vfd.txt.
// Usage: devices [--pma 8800] [--vfd /tmp/vfd1] [--data folder] [--card "4111111111111111,VISA,12/29"]
using System.Net;
using System.Net.Sockets;
using System.Text;

namespace DevicesStandIn;

static class Program
{
    static string Data = Path.GetFullPath("devices-data");
    static string[] Card = { "4111111111111111", "VISA", "12/29" };
    const string Tid = "TID00001", Mid = "000000000000001";

    static async Task Main(string[] args)
    {
        int pma = 0;
        string vfd = null;
        for (int i = 0; i + 1 < args.Length; i++)
        {
            switch (args[i])
            {
                case "--pma": pma = int.Parse(args[++i]); break;
                case "--vfd": vfd = args[++i]; break;
                case "--data": Data = Path.GetFullPath(args[++i]); break;
                case "--card": Card = args[++i].Split(','); break;
            }
        }
        Directory.CreateDirectory(Data);
        var tasks = new List<Task>();
        if (pma > 0) tasks.Add(Terminal(pma));
        if (vfd != null) tasks.Add(Task.Run(() => Display(vfd)));
        if (tasks.Count == 0) { Console.WriteLine("Nothing to stand in for: give --pma port and/or --vfd pty"); return; }
        await Task.WhenAll(tasks);
    }

    // ---------- card terminal ----------
    static async Task Terminal(int port)
    {
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"Card terminal on 127.0.0.1:{port}");
        while (true)
        {
            var client = await listener.AcceptTcpClientAsync();
            _ = Task.Run(async () =>
            {
                using (client)
                {
                    var s = client.GetStream();
                    var req = new byte[261];
                    int n = 0;
                    while (n < req.Length)
                    {
                        int r = await s.ReadAsync(req.AsMemory(n));
                        if (r == 0) return;
                        n += r;
                    }
                    await s.WriteAsync(Sale(req));
                }
            });
        }
    }

    static byte[] Sale(byte[] req)
    {
        string Field(int at, int len) => Encoding.ASCII.GetString(req, at, len);
        byte bcc = 0;
        for (int i = 0; i < 260; i++) bcc ^= req[i];
        string type = Field(3, 2), transNo = Field(5, 20), amount = Field(25, 12);
        string status = "00", desc = "APPROVED";
        if (req[0] != 2 || req[1] != 2 || req[2] != 'V' || req[259] != 3 || req[260] != bcc) (status, desc) = ("96", "FORMAT ERROR");
        else if (type != "01") (status, desc) = ("12", "INVALID TRANS");
        else if (!long.TryParse(amount, out var cents) || cents <= 0) (status, desc) = ("13", "INVALID AMOUNT");
        bool ok = status == "00";
        int invoice = ok ? NextInvoice() : 0;
        var now = DateTime.Now;
        string pan = Card[0], masked = pan.Length > 10 ? pan[..6] + new string('*', pan.Length - 10) + pan[^4..] : pan;
        var sb = new StringBuilder();
        void Put(string v, int len) => sb.Append((v ?? "").PadRight(len)[..len]);
        Put(type, 2); Put(status, 2); Put(desc, 16);
        Put(ok ? masked : "", 16); Put(ok ? Card[1] : "", 10); Put(Tid, 8); Put(Mid, 15); Put(transNo, 20);
        Put(now.ToString("yyMMddHHmm"), 10); Put(ok ? amount : "", 12); Put(ok ? "000000000000" : "", 12);
        Put(ok ? invoice.ToString("D6") : "", 6); Put(ok ? "000001" : "", 6);
        Put(ok ? now.ToString("yyMMdd") + invoice.ToString("D6") : "", 12); Put(ok ? (invoice * 7919 % 1000000).ToString("D6") : "", 6);
        Put(ok && Card.Length > 2 ? Card[2] : "", 5); Put(ok ? Card[1] + " CREDIT" : "", 16); Put(ok ? "A0000000031010" : "", 32);
        Put(ok ? Convert.ToHexString(BitConverter.GetBytes(now.Ticks)) : "", 16); Put(ok ? "0000000000" : "", 10);
        Put(ok ? "S" : "", 1); Put(ok ? "C" : "", 1); Put("", 22);
        var reply = new byte[261];
        reply[0] = 2; reply[1] = 2; reply[2] = (byte)'V';
        Encoding.ASCII.GetBytes(sb.ToString()).CopyTo(reply, 3);
        reply[259] = 3;
        for (int i = 0; i < 260; i++) reply[260] ^= reply[i];
        Console.WriteLine($"Card terminal: sale {transNo.Trim()} amount {amount} -> {status} {desc.Trim()}");
        return reply;
    }

    static readonly object Gate = new();

    static int NextInvoice()
    {
        lock (Gate)
        {
            var file = Path.Combine(Data, "pma-invoice.txt");
            int n = (File.Exists(file) && int.TryParse(File.ReadAllText(file), out var v) ? v : 0) % 999999 + 1;
            File.WriteAllText(file, n.ToString());
            return n;
        }
    }

    // ---------- pole display ----------
    static void Display(string pty)
    {
        var lines = new StringBuilder[] { new(), new() };
        int cur = 0;
        var file = Path.Combine(Data, "vfd.txt");
        using var fs = new FileStream(pty, FileMode.Open, FileAccess.Read);
        Console.WriteLine($"Pole display reading {pty}; it shows in {file}");
        var buf = new byte[256];
        int n;
        while ((n = fs.Read(buf)) > 0)
        {
            foreach (var b in buf.AsSpan(0, n))
            {
                if (b == '\f') { lines[0].Clear(); lines[1].Clear(); cur = 0; }
                else if (b == '\n') cur = Math.Min(cur + 1, 1);
                else if (b != '\r') lines[cur].Append((char)b);
            }
            File.WriteAllText(file, lines[0] + "\n" + lines[1] + "\n");
            Console.WriteLine($"Pole display: [{lines[0]}] [{lines[1]}]");
        }
    }
}
