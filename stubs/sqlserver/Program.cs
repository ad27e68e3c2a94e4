// Stands in for Microsoft SQL Server: a TDS 7.4 server on 127.0.0.1 that keeps each database in a
// SQLite file of the data folder. Usage: sqlserver --port 14330 --data <folder>
using System.Net;
using System.Net.Sockets;

namespace SqlServerStandIn;

static class Program
{
    static int Main(string[] args)
    {
        int port = 14330;
        string data = "data";
        for (int i = 0; i + 1 < args.Length; i++)
        {
            if (args[i] == "--port") port = int.Parse(args[++i]);
            else if (args[i] == "--data") data = args[++i];
        }
        var server = new Server(data);
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}, data in {server.Dir}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => new Tds(server, client).Run()) { IsBackground = true }.Start();
        }
    }
}
