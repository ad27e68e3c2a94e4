// Stands in for the smaller HTTP services: the HQ site's upload page (upload.aspx keeps the file for
// RestoreDB), Postchat (messages kept per account), the Fiuu DuitNow QR gateway (a QR code per sale, paid
// when the customer's side posts Pay, which the QR code's text points at) and the SMS hub (credit balance, and
// sending what the programs queue in its database).
using System.Data.SqlClient;
using System.Globalization;
using System.Text;
using System.Text.Json.Nodes;
using QRCoder;

namespace WebSvcStandIn;

static class Services
{
    public static string Upload(string contentType, byte[] body)
    {
        var files = Program.Multipart(contentType, body).Where(p => p.File != null).ToList();
        if (files.Count == 0) return "error|no file";
        var dir = Path.Combine(Program.Data, "upload");
        Directory.CreateDirectory(dir);
        foreach (var f in files)
            File.WriteAllBytes(Path.Combine(dir, f.File.Split('/', '\\').Last()), f.Data);
        return "ok";
    }

    public static string Postchat(string method, string body, string account) => Store.Use("postchat.json", doc =>
    {
        var msgs = Store.List(doc, "messages");
        if (method != "POST")
            return new JsonArray(msgs.Where(m => account == null || (string)m["accountToken"] == account).Select(m => m.DeepClone()).ToArray()).ToJsonString();
        var m = JsonNode.Parse(body).AsObject();
        m["received"] = DateTime.Now;
        msgs.Add(m);
        return new JsonObject { ["status"] = "ok" }.ToJsonString();
    });

    public static (string, byte[]) Fiuu(string op, string body, string query, string baseUrl)
    {
        if (op.StartsWith("qr/", StringComparison.OrdinalIgnoreCase))
        {
            var refId = Uri.UnescapeDataString(Path.GetFileNameWithoutExtension(op));
            bool known = Store.Use("fiuu.json", doc => Store.List(doc, "payments").Any(p => (string)p["referenceId"] == refId));
            if (!known) return ("text/plain", null);
            return ("image/png", PngByteQRCodeHelper.GetQRCode($"{baseUrl}/fiuu/Pay?referenceId={Uri.EscapeDataString(refId)}", QRCodeGenerator.ECCLevel.M, 8));
        }
        var q = body.Trim() == "" ? new JsonObject() : JsonNode.Parse(body).AsObject();
        foreach (var kv in query.TrimStart('?').Split('&', StringSplitOptions.RemoveEmptyEntries).Select(s => s.Split('=', 2)))
            q[Uri.UnescapeDataString(kv[0])] = kv.Length > 1 ? Uri.UnescapeDataString(kv[1]) : "";
        string refIdQ = (string)q["referenceId"] ?? "";
        var json = Store.Use("fiuu.json", doc =>
        {
            var pays = Store.List(doc, "payments");
            var p = pays.FirstOrDefault(x => (string)x["referenceId"] == refIdQ)?.AsObject();
            switch (op)
            {
                case "PreCreate":
                    if (refIdQ == "" || !decimal.TryParse((string)q["amount"], NumberStyles.Number, CultureInfo.InvariantCulture, out var amt) || amt <= 0)
                        return new JsonObject { ["error"] = "invalid referenceId or amount" };
                    if (p != null) pays.Remove(p);
                    pays.Add(new JsonObject
                    {
                        ["referenceId"] = refIdQ, ["amount"] = amt, ["currency"] = (string)q["currency"], ["storeId"] = (string)q["storeId"],
                        ["terminalId"] = (string)q["terminalId"], ["created"] = DateTime.Now,
                        ["validHours"] = double.TryParse((string)q["validity"], CultureInfo.InvariantCulture, out var h) ? h : 24, ["paid"] = null
                    });
                    return new JsonObject { ["referenceId"] = refIdQ, ["ImageUrl"] = $"{baseUrl}/fiuu/qr/{Uri.EscapeDataString(refIdQ)}.png" };
                case "Inquiry":
                    if (p == null) return new JsonObject { ["statusCode"] = 1, ["referenceId"] = refIdQ };
                    if (p["paid"] != null)
                        return new JsonObject { ["statusCode"] = 0, ["referenceId"] = refIdQ, ["molTransactionId"] = (string)p["molTransactionId"], ["extraInfo"] = (string)p["extraInfo"] };
                    var expired = p["created"].GetValue<DateTime>().AddHours((double)p["validHours"]) < DateTime.Now;
                    return new JsonObject { ["statusCode"] = expired ? 99 : 1, ["referenceId"] = refIdQ };
                // Any Pay post marks the sale paid, with no bank or payer involved and a
                // transaction number counted up from the stored counter, unlike the real gateway,
                // where the customer's bank pays it; a second Pay keeps the first number.
                case "Pay":
                    if (p == null) return new JsonObject { ["error"] = "unknown referenceId" };
                    if (p["paid"] == null)
                    {
                        p["paid"] = DateTime.Now;
                        p["molTransactionId"] = Store.NextId(doc, "txn").ToString("D10");
                        p["extraInfo"] = new JsonObject { ["bank_issuer"] = (string)q["bank_issuer"] ?? "Test Bank", ["TxnType"] = "DuitNowQR" }.ToJsonString();
                    }
                    return new JsonObject { ["statusCode"] = 0, ["referenceId"] = refIdQ, ["molTransactionId"] = (string)p["molTransactionId"] };
            }
            return null;
        });
        return json == null ? ("text/plain", null) : ("application/json", Encoding.UTF8.GetBytes(json.ToJsonString()));
    }

    // ChkBal?code= gives the credit left; TopUp?code=&amount= adds credit; Send?code= sends the shop's
    // queued messages (TSMSSend rows under that SMS key in the SMS database), each once: kept under "sent".
    public static string Sms(string op, string code, string amount) => Store.Use("sms.json", doc =>
    {
        if (op == "Send") return SmsSend(Store.List(doc, "sent"), code ?? "").ToString();
        var bal = (doc["balance"] ??= new JsonObject()).AsObject();
        decimal cur = bal[code ?? ""]?.GetValue<decimal>() ?? 0;
        if (op == "TopUp" && decimal.TryParse(amount, NumberStyles.Number, CultureInfo.InvariantCulture, out var add)) bal[code ?? ""] = cur += add;
        return cur.ToString(CultureInfo.InvariantCulture);
    });

    /// <summary>
    /// No text goes out to a phone: each queued row is only copied into sent and counted, unlike a
    /// real SMS hub, which delivers the message.
    /// </summary>
    static int SmsSend(JsonArray sent, string code)
    {
        var done = sent.Select(m => (long)m["id"]).ToHashSet();
        using var cn = new SqlConnection(Soap.ConnTo(SmsDb));
        cn.Open();
        var cmd = new SqlCommand("SELECT SMSid, SMSPhoneNumber, SMSCstName, SMSMsg FROM TSMSSend WHERE SMSKey=@key ORDER BY SMSid", cn);
        cmd.Parameters.AddWithValue("@key", code);
        using var r = cmd.ExecuteReader();
        int n = 0;
        while (r.Read())
        {
            if (!done.Add(Convert.ToInt64(r[0]))) continue;
            sent.Add(new JsonObject { ["id"] = Convert.ToInt64(r[0]), ["key"] = code, ["phone"] = r[1] as string, ["name"] = r[2] as string, ["text"] = r[3] as string, ["time"] = DateTime.Now });
            n++;
        }
        return n;
    }

    // The SMS database, where the programs queue messages (SMSSQLServer names its server): the hub's own,
    // made on the --sql server at start when missing.
    public const string SmsDb = "brasaLixMain";

    public static void MakeSmsDb()
    {
        try
        {
            using var cn = new SqlConnection(new SqlConnectionStringBuilder(Soap.ConnTo("master")) { ConnectTimeout = 3 }.ConnectionString);
            cn.Open();
            new SqlCommand($"IF DB_ID('{SmsDb}') IS NULL CREATE DATABASE {SmsDb}", cn).ExecuteNonQuery();
            cn.ChangeDatabase(SmsDb);
            new SqlCommand("IF OBJECT_ID('TSMSSend') IS NULL CREATE TABLE TSMSSend(SMSid int IDENTITY(1,1), SMSCreateDate datetime, cstid int, SMSType int, " +
                           "SMSPhoneNumber nvarchar(50), SMSCstName nvarchar(255), SMSMsg nvarchar(max), SMSKey nvarchar(50), bchid int)", cn).ExecuteNonQuery();
        }
        catch (Exception e) { Console.WriteLine($"SMS database {SmsDb} not made: {e.Message}"); }
    }
}
