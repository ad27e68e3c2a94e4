// Stands in for the mail server (SmtpServer package: STARTTLS with a self-signed certificate kept in the
// data folder as smtp-cert.pem, AUTH PLAIN/LOGIN; every message is written to mail/ as an .eml file)
// and for the FTP server that log files go to (FubarDev.FtpServer: passive mode, files stored under ftp/).
// Both take any user name and password.
using System.Buffers;
using System.Net;
using System.Security.Authentication;
using System.Security.Claims;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using FubarDev.FtpServer;
using FubarDev.FtpServer.AccountManagement;
using FubarDev.FtpServer.FileSystem.DotNet;
using Microsoft.Extensions.DependencyInjection;
using SmtpServer;
using SmtpServer.Authentication;
using SmtpServer.Protocol;
using SmtpServer.Storage;

namespace WebSvcStandIn;

static class Mail
{
    public static Task StartSmtp(int port)
    {
        var options = new SmtpServerOptionsBuilder()
            .ServerName("127.0.0.1")
            .Endpoint(b => b.Endpoint(new IPEndPoint(IPAddress.Loopback, port)).Certificate(Certificate()).SupportedSslProtocols(SslProtocols.Tls | SslProtocols.Tls12).AllowUnsecureAuthentication(false))
            .Build();
        var sp = new SmtpServer.ComponentModel.ServiceProvider();
        sp.Add(new EmlStore());
        sp.Add(new AnyUser());
        _ = new SmtpServer.SmtpServer(options, sp).StartAsync(CancellationToken.None);
        Console.WriteLine($"SMTP on 127.0.0.1:{port} (STARTTLS certificate {Path.Combine(Program.Data, "smtp-cert.pem")}), mail in {Path.Combine(Program.Data, "mail")}");
        return Task.CompletedTask;
    }

    // A certificate for 127.0.0.1 and localhost, made once and kept, so that it can be trusted once.
    static X509Certificate2 Certificate()
    {
        var pfx = Path.Combine(Program.Data, "smtp-cert.pfx");
        if (!File.Exists(pfx))
        {
            using var rsa = RSA.Create(2048);
            var req = new CertificateRequest("CN=127.0.0.1", rsa, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
            var san = new SubjectAlternativeNameBuilder();
            san.AddIpAddress(IPAddress.Loopback);
            san.AddDnsName("localhost");
            san.AddDnsName("127.0.0.1"); // Mono matches a host name against the DNS names only
            req.CertificateExtensions.Add(san.Build());
            req.CertificateExtensions.Add(new X509BasicConstraintsExtension(true, false, 0, true));
            using var cert = req.CreateSelfSigned(DateTimeOffset.Now.AddDays(-1), DateTimeOffset.Now.AddYears(10));
            File.WriteAllBytes(pfx, cert.Export(X509ContentType.Pkcs12));
            File.WriteAllText(Path.Combine(Program.Data, "smtp-cert.pem"), cert.ExportCertificatePem() + "\n");
        }
        return X509CertificateLoader.LoadPkcs12FromFile(pfx, null);
    }

    class EmlStore : MessageStore
    {
        static int _n;

        /// <summary>
        /// Each message is only written to disk and answered with OK; it is never relayed to its
        /// recipients as a real mail server would do, so nothing reaches a mailbox.
        /// </summary>
        public override Task<SmtpResponse> SaveAsync(ISessionContext context, IMessageTransaction transaction, ReadOnlySequence<byte> buffer, CancellationToken ct)
        {
            var dir = Path.Combine(Program.Data, "mail");
            Directory.CreateDirectory(dir);
            var file = Path.Combine(dir, $"{DateTime.Now:yyyyMMddHHmmssfff}-{Interlocked.Increment(ref _n)}.eml");
            File.WriteAllBytes(file, buffer.ToArray());
            Console.WriteLine($"SMTP: mail from {transaction.From?.User}@{transaction.From?.Host} kept as {file}");
            return Task.FromResult(SmtpResponse.Ok);
        }
    }

    class AnyUser : UserAuthenticator
    {
        public override Task<bool> AuthenticateAsync(ISessionContext context, string user, string password, CancellationToken ct) => Task.FromResult(true);
    }

    public static async Task StartFtp(int port)
    {
        var root = Path.Combine(Program.Data, "ftp");
        Directory.CreateDirectory(root);
        var services = new ServiceCollection();
        services.Configure<DotNetFileSystemOptions>(o => o.RootPath = root);
        services.Configure<FtpServerOptions>(o => { o.ServerAddress = "127.0.0.1"; o.Port = port; });
        services.AddFtpServer(b => b.UseDotNetFileSystem());
        services.AddSingleton<IMembershipProvider, AnyFtpUser>();
        var host = services.BuildServiceProvider().GetRequiredService<IFtpServerHost>();
        await host.StartAsync(CancellationToken.None);
        Console.WriteLine($"FTP on 127.0.0.1:{port}, files in {root}");
    }

    class AnyFtpUser : IMembershipProvider
    {
        public Task<MemberValidationResult> ValidateUserAsync(string username, string password) =>
            Task.FromResult(new MemberValidationResult(MemberValidationStatus.AuthenticatedUser,
                new ClaimsPrincipal(new ClaimsIdentity(new[] { new Claim(ClaimsIdentity.DefaultNameClaimType, username) }, "ftp"))));
    }
}
