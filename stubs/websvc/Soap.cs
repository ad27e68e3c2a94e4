// Stands in for the two SOAP 1.1 web services (namespace http://tempuri.org/, as ASMX services answer):
// the HQ web service (WebSvcHQ.Service1: SQLFillData runs SQL on the merchant's HQ database on the SQL
// Server stand-in, RestoreDB restores a database uploaded through upload.aspx) and the member web service
// (MemberWebSvc.Service1: receipts sent by merchants, scanned by members, listed back to the merchant with
// its members; its redeem items and the members' reservations of them, push messages and activation requests).
// DataSets and DataTables go out as ASMX sends them: the schema followed by a diffgram.
using System.Data;
using System.Data.SqlClient;
using System.IO.Compression;
using System.Security.Cryptography;
using System.Text;
using System.Text.Json.Nodes;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace WebSvcStandIn;

static class Soap
{
    const string Tns = "http://tempuri.org/", Env = "http://schemas.xmlsoap.org/soap/envelope/";
    const string Xsi = "http://www.w3.org/2001/XMLSchema-instance", Xsd = "http://www.w3.org/2001/XMLSchema";

    public static (int, string) Dispatch(byte[] body, string action)
    {
        XElement op;
        try { op = XDocument.Load(new MemoryStream(body)).Root.Element(XName.Get("Body", Env)).Elements().First(); }
        catch (Exception e) { return (500, Fault("soap:Client", "Bad SOAP request: " + e.Message)); }
        var a = op.Elements().ToDictionary(e => e.Name.LocalName, e => e.Value);
        string Arg(string n) => a.TryGetValue(n, out var v) ? v : "";
        try
        {
            switch (op.Name.LocalName)
            {
                case "SQLFillData": return (200, SQLFillData(Arg("szMchtCode"), Arg("szSQL")));
                case "RestoreDB": return (200, Respond("RestoreDB", w => w.WriteElementString("RestoreDBResult", RestoreDB(Arg("szMchtCode"), Arg("szDBName"), Arg("szFileName")))));
                case "MMMchtTrnRcp": return (200, Respond("MMMchtTrnRcp", w => w.WriteElementString("MMMchtTrnRcpResult", Member.TrnRcp(Arg("szMchtCode"), Arg("mchtHWHash"), Arg("mchttrnrcpKey"), Arg("mchttrnrcpData")))));
                case "MMScanQRCode":
                case "MMScanQRCode_1": return (200, Respond(op.Name.LocalName, w => w.WriteElementString(op.Name.LocalName + "Result", Member.ScanQRCode(Arg("szQRCode"), Arg("szPhoneNum")))));
                case "MMUpdateProfile": return (200, Respond("MMUpdateProfile", w => w.WriteElementString("MMUpdateProfileResult", Member.UpdateProfile(Arg("szPhoneNumber"), Arg("szNickName")))));
                case "MMMchtGetMbPtTrnList":
                    var ds = Member.GetMbPtTrnList(Arg("szMchtCode"), Arg("szPhoneNumber"), Arg("refDateFrom"), Arg("refDateTo"));
                    return (200, Respond("MMMchtGetMbPtTrnList", w => WriteData(w, "MMMchtGetMbPtTrnListResult", ds)));
                case "MMMchtGetMbList":
                    var mb = Member.GetMbList(Arg("szMchtCode"));
                    return (200, Respond("MMMchtGetMbList", w => WriteData(w, "MMMchtGetMbListResult", mb)));
                case "MMRdmInfoGetList":
                    var rdm = Member.RdmInfoGetList(Arg("szMchtCode"));
                    return (200, Respond("MMRdmInfoGetList", w => WriteData(w, "MMRdmInfoGetListResult", rdm)));
                case "MMMchtRdmInfoSet": return (200, Respond("MMMchtRdmInfoSet", w => w.WriteElementString("MMMchtRdmInfoSetResult", Member.RdmInfoSet(Arg("szMchtCode"), Arg("szDataset")))));
                case "MMApplyMbPtPsv": return (200, Respond("MMApplyMbPtPsv", w => w.WriteElementString("MMApplyMbPtPsvResult", Member.ApplyMbPtPsv(Arg("szPhoneNum"), Arg("szMchtrdminfid"), Arg("szQty"), Arg("szMsg")))));
                case "MMMchtGetRdmPsvListByCode":
                    var psv = Member.GetRdmPsvByCode(Arg("szMchtCode"), Arg("szPsvCode"));
                    return (200, Respond("MMMchtGetRdmPsvListByCode", w => WriteData(w, "MMMchtGetRdmPsvListByCodeResult", psv)));
                case "MMMbPtPsvSetTrn": return (200, Respond("MMMbPtPsvSetTrn", w => w.WriteElementString("MMMbPtPsvSetTrnResult", Member.PsvSetTrn(Arg("szMchtCode"), Arg("szMchtrdmpsvid"), Arg("szUser")))));
                case "MMGetMchtMbPtRdmPsvLastTns":
                    var last = Member.GetRdmPsvLastTns(Arg("szMchtCode"), Arg("szPhoneNum"));
                    return (200, Respond("MMGetMchtMbPtRdmPsvLastTns", w => WriteData(w, "MMGetMchtMbPtRdmPsvLastTnsResult", last)));
                case "MMMchtSendPushMsg": return (200, Respond("MMMchtSendPushMsg", w => w.WriteElementString("MMMchtSendPushMsgResult", Member.SendPushMsg(Arg("szMchtCode"), Arg("szMultiplePhoneNum"), Arg("szMsg")))));
                case "MMActivation": return (200, Respond("MMActivation", w => w.WriteElementString("MMActivationResult", Member.Activation(Arg("szCompanyName"), Arg("szMchtCode"), Arg("szHWKey")))));
                default: return (500, Fault("soap:Client", $"Server did not recognize the value of HTTP Header SOAPAction: {action}."));
            }
        }
        catch (Exception e) { return (500, Fault("soap:Server", "Server was unable to process request. ---> " + e.Message)); }
    }

    static string Respond(string op, Action<XmlWriter> content) => Envelope(w =>
    {
        w.WriteStartElement(op + "Response", Tns);
        content(w);
        w.WriteEndElement();
    });

    static string Fault(string code, string msg) => Envelope(w =>
    {
        w.WriteStartElement("soap", "Fault", Env);
        w.WriteElementString("faultcode", code);
        w.WriteElementString("faultstring", msg);
        w.WriteElementString("detail", "");
        w.WriteEndElement();
    });

    static string Envelope(Action<XmlWriter> body)
    {
        var ms = new MemoryStream();
        using (var w = XmlWriter.Create(ms, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
        {
            w.WriteStartElement("soap", "Envelope", Env);
            w.WriteAttributeString("xmlns", "xsi", null, Xsi);
            w.WriteAttributeString("xmlns", "xsd", null, Xsd);
            w.WriteStartElement("soap", "Body", Env);
            body(w);
            w.WriteEndElement();
            w.WriteEndElement();
        }
        return Encoding.UTF8.GetString(ms.ToArray());
    }

    // A DataSet or DataTable as XmlSerializer writes one: its schema, then the diffgram of its rows.
    static void WriteData(XmlWriter w, string name, IXmlSerializable data)
    {
        if (data == null) return;
        w.WriteStartElement(name);
        data.WriteXml(w);
        w.WriteEndElement();
    }

    public static string ConnTo(string db) => new SqlConnectionStringBuilder(Program.SqlConn) { InitialCatalog = db }.ConnectionString;

    // The merchant's HQ database on the SQL Server stand-in (--hqdb, "{db}_{mcht}" by default).
    static string HqName(string db, string mcht) => Program.HqDb.Replace("{db}", db).Replace("{mcht}", mcht);

    static string SQLFillData(string mcht, string sql)
    {
        DataSet ds = new("NewDataSet");
        string err = "";
        try
        {
            using var cn = new SqlConnection(ConnTo(HqName("HQ", mcht)));
            cn.Open();
            using var da = new SqlDataAdapter(new SqlCommand(sql, cn) { CommandTimeout = 300 });
            da.Fill(ds);
        }
        catch (Exception e) { err = e.Message; ds = null; }
        var dt = ds == null ? null : ds.Tables.Count > 0 ? ds.Tables[0].Copy() : new DataTable("Table");
        return Respond("SQLFillData", w =>
        {
            w.WriteStartElement("SQLFillDataResult");
            w.WriteAttributeString("type", Xsi, "xsd:boolean");
            w.WriteString(ds != null ? "true" : "false");
            w.WriteEndElement();
            WriteData(w, "dsFillSet", ds);
            WriteData(w, "dtFillTable", dt);
            w.WriteElementString("szError", err);
        });
    }

    // The file uploaded as szFileName (a zip or gzip backup, or a bare one) becomes the database again.
    static string RestoreDB(string mcht, string db, string fileName)
    {
        try
        {
            var file = Path.Combine(Program.Data, "upload", Path.GetFileName(fileName));
            if (!File.Exists(file)) return "error|File not found: " + fileName;
            var bak = Path.Combine(Program.Data, "restore", Path.GetFileNameWithoutExtension(file) + ".bak");
            Directory.CreateDirectory(Path.GetDirectoryName(bak));
            var head = new byte[2];
            using (var fs = File.OpenRead(file)) fs.ReadExactly(head);
            if (head[0] == 'P' && head[1] == 'K')
            {
                using var zip = ZipFile.OpenRead(file);
                var entry = zip.Entries.FirstOrDefault(e => e.Name.EndsWith(".bak", StringComparison.OrdinalIgnoreCase)) ?? zip.Entries.First();
                entry.ExtractToFile(bak, true);
            }
            else if (head[0] == 0x1f && head[1] == 0x8b)
            {
                using var gz = new GZipStream(File.OpenRead(file), CompressionMode.Decompress);
                using var o = File.Create(bak);
                gz.CopyTo(o);
            }
            else File.Copy(file, bak, true);
            var name = HqName(db, mcht);
            SqlConnection.ClearAllPools();
            using var cn = new SqlConnection(ConnTo("master"));
            cn.Open();
            var q = "[" + name.Replace("]", "]]") + "]";
            using var cmd = new SqlCommand($"IF DB_ID(@name) IS NOT NULL ALTER DATABASE {q} SET SINGLE_USER WITH ROLLBACK IMMEDIATE; " +
                                           $"RESTORE DATABASE {q} FROM DISK=@file WITH REPLACE; ALTER DATABASE {q} SET MULTI_USER;", cn) { CommandTimeout = 600 };
            cmd.Parameters.AddWithValue("@name", name);
            cmd.Parameters.AddWithValue("@file", bak);
            cmd.ExecuteNonQuery();
            return "ok|" + name;
        }
        catch (Exception e) { return "error|" + e.Message; }
    }
}

// The member service's data (member.json): receipts sent by merchants, members (phone, nickname),
// the point transactions made when a member scans a receipt's code, the merchants' redeem items and the
// members' reservations of them (passive redeems), push messages and activation requests.
static class Member
{
    public static string TrnRcp(string mcht, string hw, string key, string data) => Store.Use("member.json", doc =>
    {
        var list = Store.List(doc, "receipts");
        var r = list.FirstOrDefault(x => (string)x["mcht"] == mcht && (string)x["key"] == key)?.AsObject();
        if (r == null) list.Add(r = new JsonObject { ["mcht"] = mcht, ["key"] = key });
        r["hw"] = hw;
        r["data"] = data;
        r["sent"] = DateTime.Now;
        return "ok";
    });

    public static string UpdateProfile(string phone, string nick) => Store.Use("member.json", doc =>
    {
        var members = (doc["members"] ??= new JsonObject()).AsObject();
        members[phone] = nick;
        return "ok";
    });

    // The code is the receipt's member key or its data; the data is read with the shared QR code key.
    public static string ScanQRCode(string code, string phone) => Store.Use("member.json", doc =>
    {
        var r = Store.List(doc, "receipts").FirstOrDefault(x => (string)x["key"] == code || (string)x["data"] == code);
        if (r == null) return "error|Receipt not found";
        var f = Decrypt((string)r["data"])?.Split('|');
        if (f == null || f.Length != 9) return "error|Receipt code cannot be read";
        var trns = Store.List(doc, "trns");
        if (trns.Any(t => (string)t["mcht"] == (string)r["mcht"] && (string)t["key"] == (string)r["key"])) return "error|Receipt already scanned";
        int point = int.TryParse(f[6], out var p) && p > 0 ? p : (int)Math.Round(decimal.TryParse(f[7], System.Globalization.CultureInfo.InvariantCulture, out var d) ? d : 0);
        var nick = (string)doc["members"]?[phone] ?? "";
        trns.Add(new JsonObject
        {
            ["id"] = Store.NextId(doc, "trn"), ["mcht"] = (string)r["mcht"], ["key"] = (string)r["key"], ["phone"] = phone,
            ["nick"] = nick, ["created"] = DateTime.Now, ["rcp"] = f[3], ["point"] = point
        });
        return "ok|" + point;
    });

    public static DataSet GetMbPtTrnList(string mcht, string phone, string from, string to)
    {
        var ds = new DataSet("NewDataSet");
        var dt = ds.Tables.Add("Table");
        dt.Columns.Add("mbptrecid", typeof(int));
        dt.Columns.Add("mbinfNickNameDisp", typeof(string));
        dt.Columns.Add("mbinfPhoneNumberDisp", typeof(string));
        dt.Columns.Add("mbpttrnCreateDate", typeof(DateTime));
        dt.Columns.Add("mbpttrnRcpNum", typeof(string));
        dt.Columns.Add("mbpttrnPoint", typeof(int));
        DateTime dFrom = DateTime.TryParse(from, out var a) ? a : DateTime.MinValue, dTo = DateTime.TryParse(to, out var b) ? b : DateTime.MaxValue;
        Store.Use("member.json", doc =>
        {
            foreach (var t in Store.List(doc, "trns"))
            {
                var created = t["created"].GetValue<DateTime>();
                if ((string)t["mcht"] != mcht || created < dFrom || created >= dTo) continue;
                if (phone != "" && !((string)t["phone"]).Contains(phone)) continue;
                var nick = (string)doc["members"]?[(string)t["phone"]] ?? (string)t["nick"];
                dt.Rows.Add((int)(long)t["id"], nick, (string)t["phone"], created, (string)t["rcp"], (int)t["point"]);
            }
            return 0;
        });
        return ds;
    }

    // The members of a merchant: those who scanned its receipts, with their points there and last scan.
    public static DataSet GetMbList(string mcht)
    {
        var ds = new DataSet("NewDataSet");
        var dt = ds.Tables.Add("Table");
        dt.Columns.Add("mbinfPhoneNumberDisp", typeof(string));
        dt.Columns.Add("mbinfNickNameDisp", typeof(string));
        dt.Columns.Add("mbptPoint", typeof(int));
        dt.Columns.Add("mbptLastScanDate", typeof(DateTime));
        Store.Use("member.json", doc =>
        {
            foreach (var g in Store.List(doc, "trns").Where(t => (string)t["mcht"] == mcht).GroupBy(t => (string)t["phone"]))
                dt.Rows.Add(g.Key, (string)doc["members"]?[g.Key] ?? (string)g.Last()["nick"], g.Sum(t => (int)t["point"]), g.Max(t => t["created"].GetValue<DateTime>()));
            return 0;
        });
        return ds;
    }

    // The redeem items a merchant set (the columns of the back office's dsMMember.TMchtRdmInfo).
    public static DataSet RdmInfoGetList(string mcht)
    {
        var ds = new DataSet("dsMMember");
        var dt = ds.Tables.Add("TMchtRdmInfo");
        dt.Columns.Add("mchtrdminfid", typeof(int));
        dt.Columns.Add("mchtrdminfName", typeof(string));
        dt.Columns.Add("mchtrdminfDesp", typeof(string));
        dt.Columns.Add("mchtrdminfPoint", typeof(int));
        dt.Columns.Add("mchtrdminfActive", typeof(bool));
        Store.Use("member.json", doc =>
        {
            foreach (var r in Store.List(doc, "rdminfo").Where(x => (string)x["mcht"] == mcht))
                dt.Rows.Add((int)r["id"], (string)r["name"], (string)r["desp"], (int)r["point"], (bool)r["active"]);
            return 0;
        });
        return ds;
    }

    // The merchant's whole list of redeem items as the back office holds it (DataSet.GetXml): items left
    // out are taken off, items without an id of this merchant's get a new one, and a row whose points are not
    // a number refuses the whole list.
    public static string RdmInfoSet(string mcht, string xml) => Store.Use("member.json", doc =>
    {
        var list = Store.List(doc, "rdminfo");
        var mine = list.Where(x => (string)x["mcht"] == mcht).ToList();
        var kept = new List<JsonObject>();
        foreach (var row in XElement.Parse(xml).Elements())
        {
            string F(string n) => row.Element(n)?.Value ?? "";
            var name = F("mchtrdminfName").Trim();
            if (!int.TryParse(F("mchtrdminfPoint"), out var point) || point < 0) return $"error|{name}: the points are not a number";
            long id = long.TryParse(F("mchtrdminfid"), out var i) && mine.Any(x => (long)x["id"] == i) ? i : 0;
            kept.Add(new JsonObject
            {
                ["id"] = id > 0 ? id : Store.NextId(doc, "rdminfo"), ["mcht"] = mcht, ["name"] = name, ["desp"] = F("mchtrdminfDesp"),
                ["point"] = point, ["active"] = F("mchtrdminfActive").Equals("true", StringComparison.OrdinalIgnoreCase)
            });
        }
        foreach (var x in mine) list.Remove(x);
        foreach (var x in kept) list.Add(x);
        return "ok|" + list.Count(x => (string)x["mcht"] == mcht);
    });

    // A member's passive redeem: qty of one of a merchant's active redeem items reserved from the member
    // app (the member's side), with a note; the answer gives the number code the merchant keys in.
    public static string ApplyMbPtPsv(string phone, string rdminfid, string qty, string msg) => Store.Use("member.json", doc =>
    {
        var item = Store.List(doc, "rdminfo").FirstOrDefault(x => x["id"].ToString() == rdminfid && (bool)x["active"]);
        if (item == null) return "error|Redeem item not found";
        if (!int.TryParse(qty, out var n) || n <= 0) return "error|The quantity is not a number";
        var ids = (doc["mbinfids"] ??= new JsonObject()).AsObject();
        ids[phone] ??= Store.NextId(doc, "mbinf");
        long id = Store.NextId(doc, "rdmpsv");
        Store.List(doc, "rdmpsv").Add(new JsonObject
        {
            ["id"] = id, ["mcht"] = (string)item["mcht"], ["code"] = (100000 + id).ToString(), ["phone"] = phone, ["mbinfid"] = (long)ids[phone],
            ["name"] = (string)item["name"], ["desp"] = (string)item["desp"], ["point"] = (int)item["point"] * n, ["qty"] = n, ["msg"] = msg, ["created"] = DateTime.Now
        });
        return "ok|" + (100000 + id);
    });

    // The merchant's look-up of a reserved redeem by its code: one row of the reservation (the redeem items
    // name no menu or stock item here, so mnitmid and stoitmid are 0), or a one-column message.
    public static DataSet GetRdmPsvByCode(string mcht, string code)
    {
        var ds = new DataSet("NewDataSet");
        var dt = ds.Tables.Add("Table");
        Store.Use("member.json", doc =>
        {
            var r = Store.List(doc, "rdmpsv").FirstOrDefault(x => (string)x["mcht"] == mcht && (string)x["code"] == code.Trim());
            if (r == null || r["trnDate"] != null)
            {
                dt.Columns.Add("Msg", typeof(string));
                dt.Rows.Add(r == null ? "Redeem code not found" : "Redeem code already used");
                return 0;
            }
            foreach (var c in new[] { "mchtrdmpsvid", "mchtrdmpsvPoint", "mchtrdmpsvQtyRedim", "mnitmid", "stoitmid", "mbinfid" }) dt.Columns.Add(c, typeof(int));
            foreach (var c in new[] { "mchtrdmpsvDesp", "mchtrdmpsvItemName", "mchtrdmpsvMsg", "mbinfNickName", "mbinfPhoneNumber" }) dt.Columns.Add(c, typeof(string));
            dt.Rows.Add((int)r["id"], (int)r["point"], (int)r["qty"], 0, 0, (int)r["mbinfid"],
                        (string)r["desp"], (string)r["name"], (string)r["msg"], (string)doc["members"]?[(string)r["phone"]] ?? "", (string)r["phone"]);
            return 0;
        });
        return ds;
    }

    // The merchant marks a reserved redeem as given, by the user named.
    public static string PsvSetTrn(string mcht, string id, string user) => Store.Use("member.json", doc =>
    {
        var r = Store.List(doc, "rdmpsv").FirstOrDefault(x => (string)x["mcht"] == mcht && x["id"].ToString() == id);
        if (r == null) return "error|Redeem not found";
        r["trnUser"] = user;
        r["trnDate"] = DateTime.Now;
        return "ok";
    });

    // The merchant's redeems given, latest first (of one member where a phone number is given).
    public static DataSet GetRdmPsvLastTns(string mcht, string phone)
    {
        var ds = new DataSet("NewDataSet");
        var dt = ds.Tables.Add("Table");
        dt.Columns.Add("mchtrdmpsvid", typeof(int));
        dt.Columns.Add("mbinfNickName", typeof(string));
        dt.Columns.Add("mbinfPhoneNumber", typeof(string));
        dt.Columns.Add("mchtrdmpsvItemName", typeof(string));
        dt.Columns.Add("mchtrdmpsvTrnUserName", typeof(string));
        dt.Columns.Add("mchtrdmpsvTrnDate", typeof(DateTime));
        Store.Use("member.json", doc =>
        {
            foreach (var r in Store.List(doc, "rdmpsv").Where(x => (string)x["mcht"] == mcht && x["trnDate"] != null && (phone == "" || (string)x["phone"] == phone))
                                                          .OrderByDescending(x => x["trnDate"].GetValue<DateTime>()))
                dt.Rows.Add((int)r["id"], (string)doc["members"]?[(string)r["phone"]] ?? "", (string)r["phone"], (string)r["name"], (string)r["trnUser"], r["trnDate"].GetValue<DateTime>());
            return 0;
        });
        return ds;
    }

    // A message to the merchant's members of the given phone numbers (comma, semicolon or space
    // separated; none: all its members), kept for each member to read.
    public static string SendPushMsg(string mcht, string phones, string msg) => Store.Use("member.json", doc =>
    {
        var mine = Store.List(doc, "trns").Where(t => (string)t["mcht"] == mcht).Select(t => (string)t["phone"]).Distinct().ToList();
        var to = phones.Split(new[] { ',', ';', ' ', '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries).ToList();
        var unknown = to.Where(p => !mine.Contains(p)).ToList();
        if (unknown.Count > 0) return "error|Not a member of this merchant: " + string.Join(",", unknown);
        if (to.Count == 0) to = mine;
        if (to.Count == 0) return "error|This merchant has no members";
        var msgs = Store.List(doc, "pushmsgs");
        foreach (var p in to)
            msgs.Add(new JsonObject { ["id"] = Store.NextId(doc, "pushmsg"), ["mcht"] = mcht, ["phone"] = p, ["msg"] = msg, ["sent"] = DateTime.Now });
        return "ok|" + to.Count;
    });

    // A product activation request of a merchant's machine: kept for the service's staff; the answer
    // says it was received (it grants nothing).
    // Product activation is a licence service: this stand-in refuses every request.
    public static string Activation(string company, string mcht, string hw) =>
        mcht == "" ? "error|No merchant code" : $"error|Activation refused for {company} ({mcht}).";

    // AES-256-CBC, the key being the SHA-256 of the shared key text; Base64 of IV + cipher text.
    static string Decrypt(string code)
    {
        if (Program.QrKey == "") return null;
        try
        {
            var bytes = Convert.FromBase64String(code);
            using var aes = Aes.Create();
            aes.Key = SHA256.HashData(Encoding.UTF8.GetBytes(Program.QrKey));
            return Encoding.UTF8.GetString(aes.DecryptCbc(bytes.AsSpan(16), bytes.AsSpan(0, 16)));
        }
        catch (Exception) { return null; }
    }
}
