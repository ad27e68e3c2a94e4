// Stands in for the e-order web service (clsApiSvc and the back office's e-order screens): JSON posted to
// /api/<area>/<operation>, one document per merchant ("kp") in the data folder holding the web menu
// (categories and items with their images and combos), time sessions, table QR codes, the merchant's
// settings and the orders that customers placed. Orders come in through Order/PlaceOrder, the stand-in's
// side of the customers' ordering page, shaped as GetOrderList returns them. Replies are a JSON object
// or array; a failure is a bare JSON string, as the clients expect.
using System.Globalization;
using System.Text;
using System.Text.Json.Nodes;

namespace WebSvcStandIn;

static class EOrder
{
    public static string Handle(string op, string contentType, byte[] body, string baseUrl)
    {
        List<(string Name, string File, byte[] Data)> parts = null;
        string json = Encoding.UTF8.GetString(body);
        if (contentType?.StartsWith("multipart/", StringComparison.OrdinalIgnoreCase) == true)
        {
            parts = Program.Multipart(contentType, body);
            json = parts.Where(p => p.Name == "JsonData").Select(p => Encoding.UTF8.GetString(p.Data)).FirstOrDefault() ?? "{}";
        }
        var q = JsonNode.Parse(json).AsObject();
        string kp = Str(q["kp"]);
        if (kp == "") return JsonValue.Create("Merchant code is empty").ToJsonString();
        var safe = string.Concat(kp.Select(c => char.IsLetterOrDigit(c) ? c : '_'));
        var reply = Store.Use(Path.Combine("eorder", safe + ".json"), doc => Run(op, q, doc, parts, baseUrl, safe));
        // A failure goes out as a bare JSON string, which the clients throw with its text.
        return reply.StartsWith('{') || reply.StartsWith('[') ? reply : JsonValue.Create(reply).ToJsonString();
    }

    static string Run(string op, JsonObject q, JsonObject doc, List<(string Name, string File, byte[] Data)> parts, string baseUrl, string kp)
    {
        var items = Store.List(doc, "items"); var cats = Store.List(doc, "cats");
        JsonArray Menu(JsonNode gm) => Num(gm) == 0 ? cats : items;
        switch (op)
        {
            // ---- web menu ----
            case "Order/ImportItem":
                var menu = Menu(q["gm"]);
                foreach (var row in q["ListOfItem"]?.AsArray() ?? new JsonArray())
                {
                    var src = row.AsObject();
                    long kt = Num(src["kt"]), lu = Num(src["lu"]), lv = Num(src["lv"]);
                    var it = menu.FirstOrDefault(x => kt != 0 ? Num(x["kt"]) == kt : (lu != 0 || lv != 0) && Num(x["lu"]) == lu && Num(x["lv"]) == lv)?.AsObject();
                    if (it == null) menu.Add(it = new JsonObject { ["kt"] = Store.NextId(doc, "item") });
                    foreach (var (k, v) in src)
                        if (k != "kt") it[k] = k is "lu" or "lv" ? Num(v) : v?.DeepClone();
                }
                return Ok("Record Saved");
            case "Order/GetItemList":
                return new JsonObject { ["ListOfItem"] = Menu(q["gm"]).DeepClone() }.ToJsonString();
            case "Order/GetItemInfo":
            {
                long kt = Num(q["kt"]), lu = Num(q["lu"]), lv = Num(q["lv"]);
                var it = items.FirstOrDefault(x => kt != 0 ? Num(x["kt"]) == kt : lu != 0 ? Num(x["lu"]) == lu : lv != 0 && Num(x["lv"]) == lv);
                return new JsonObject { ["ListOfItem"] = it == null ? new JsonArray() : new JsonArray(it.DeepClone()) }.ToJsonString();
            }
            case "Order/UpdateImage":
            {
                var img = parts?.FirstOrDefault(p => p.File != null);
                if (img?.Data == null) return "No image";
                long ih = Store.NextId(doc, "image");
                var name = $"{kp}_{ih}{Path.GetExtension(img.Value.File)}";
                SaveImage(name, img.Value.Data);
                Store.List(doc, "images").Add(new JsonObject { ["ih"] = ih, ["ii"] = name });
                return new JsonArray(new JsonObject { ["ih"] = ih, ["ii"] = name }).ToJsonString();
            }
            case "Order/UpdateItemInfo":
            {
                var it = items.FirstOrDefault(x => Num(x["kt"]) == Num(q["kt"]));
                if (it == null) return "Item not found";
                long ih = Num(q["ih"]);
                var img = Store.List(doc, "images").FirstOrDefault(x => Num(x["ih"]) == ih);
                if (ih != 0 && img == null) return "Image not found";
                it["ih"] = ih;
                it["ii"] = img == null ? "" : Str(img["ii"]);
                return new JsonArray(it.DeepClone()).ToJsonString();
            }
            case "Order/DeleteItem":
                var del = items.FirstOrDefault(x => Num(x["kt"]) == Num(q["kt"]));
                if (del == null) return "Item not found";
                items.Remove(del);
                return Ok("Record Deleted");
            case "Order/UpdateItemSorting":
            {
                var list = Menu(q["gm"]);
                var order = (q["ListOfSort"]?.AsArray() ?? new JsonArray()).Select(Num).ToList();
                var sorted = list.OrderBy(x => order.IndexOf(Num(x["kt"])) is var i and >= 0 ? i : int.MaxValue).Select(x => x.DeepClone()).ToList();
                list.Clear();
                foreach (var x in sorted) list.Add(x);
                return Ok("Record Saved");
            }
            case "Order/AddMenuCmb":
            {
                var rows = q["ListOfCmb"]?.AsArray() ?? new JsonArray();
                var missing = rows.Where(r => !items.Any(x => Num(x["lu"]) == Num(r["sk"]))).Select(r => (JsonNode)new JsonObject { ["lu"] = Num(r["sk"]) }).ToArray();
                if (missing.Length > 0) return new JsonObject { ["jb"] = 1, ["kt"] = new JsonArray(missing) }.ToJsonString();
                var cmb = Store.List(doc, "cmb");
                var parents = rows.Select(r => Num(r["sj"])).ToHashSet();
                foreach (var old in cmb.Where(x => parents.Contains(Num(x["sj"]))).ToList()) cmb.Remove(old);
                foreach (var r in rows) cmb.Add(r.DeepClone());
                return Ok("Record Saved");
            }
            case "Order/DelMenuCmb":
            {
                var cmb = Store.List(doc, "cmb");
                foreach (var old in cmb.Where(x => Num(x["sj"]) == Num(q["lu"])).ToList()) cmb.Remove(old);
                return Ok("Record Deleted");
            }

            // ---- time sessions ----
            case "Order/AddEditTimeSession":
            {
                var ssn = Store.List(doc, "sessions");
                long la = Num(q["la"]);
                var s = la == 0 ? null : ssn.FirstOrDefault(x => Num(x["la"]) == la)?.AsObject();
                if (la != 0 && s == null) return "Time session not found";
                if (s == null) ssn.Add(s = new JsonObject { ["la"] = Store.NextId(doc, "session") });
                s["lb"] = Str(q["lb"]);
                s["cr"] = Time(q["cr"]);
                s["cs"] = Time(q["cs"]);
                foreach (var k in new[] { "lc", "mo", "mp", "mq", "ok" }) s[k] = q[k]?.GetValue<bool>() ?? false;
                return new JsonArray(s.DeepClone()).ToJsonString();
            }
            case "Order/GetTimeSessionList":
            {
                long la = Num(q["la"]); string lb = Str(q["lb"]);
                return new JsonArray(Store.List(doc, "sessions").Where(x => (la == 0 || Num(x["la"]) == la) && (lb == "" || Str(x["lb"]) == lb)).Select(x => x.DeepClone()).ToArray()).ToJsonString();
            }

            // ---- table QR codes: one active code per table; a new one ends the old ----
            case "Order/GetTableQRCodeList":
                return Store.List(doc, "tables").DeepClone().ToJsonString();
            case "Order/GenTableQRCode":
            {
                var tables = Store.List(doc, "tables");
                string lz = Str(q["lz"]);
                if (lz == "") return "Table No is empty";
                EndActive(tables, lz, -1);
                var url = $"{baseUrl}/order/{kp}/{Guid.NewGuid():N}";
                tables.Add(new JsonObject { ["odrtblid"] = Store.NextId(doc, "table"), ["odrtblTblNo"] = lz, ["odrtblURL"] = url, ["odrtblCreateDate"] = DateTime.UtcNow, ["odrtblEndDate"] = null });
                return new JsonObject { ["co"] = url }.ToJsonString();
            }
            case "Order/GetTableQRCode":
            {
                var t = Store.List(doc, "tables").FirstOrDefault(x => Str(x["odrtblTblNo"]) == Str(q["lz"]) && x["odrtblEndDate"] == null);
                return t == null ? "No QR code for this table" : new JsonObject { ["co"] = Str(t["odrtblURL"]) }.ToJsonString();
            }
            case "Order/SetActiveTableQRCode":
            {
                var tables = Store.List(doc, "tables");
                var t = tables.FirstOrDefault(x => Num(x["odrtblid"]) == Num(q["iy"]));
                if (t == null) return "QR code not found";
                EndActive(tables, Str(t["odrtblTblNo"]), Num(q["iy"]));
                t["odrtblEndDate"] = null;
                return Ok("Record Saved");
            }
            case "Order/DelTableQRCode":
            {
                var tables = Store.List(doc, "tables");
                var t = tables.FirstOrDefault(x => Num(x["odrtblid"]) == Num(q["iy"]));
                if (t == null) return "QR code not found";
                tables.Remove(t);
                return Ok("Record Deleted");
            }

            // ---- orders ----
            case "Order/PlaceOrder":
            {
                var hdr = q["ListOfTrnHdr"]?.AsArray().FirstOrDefault()?.DeepClone().AsObject();
                if (hdr == null) return "No order";
                long lf = Store.NextId(doc, "order");
                hdr["lf"] = lf;
                hdr["CreateTime"] = long.Parse(DateTime.Now.ToString("yyyyMMddHHmmss"));
                hdr["EndDate"] = null;
                hdr["DeleteDate"] = null;
                Store.List(doc, "orders").Add(hdr);
                var dtls = Store.List(doc, "orderlines");
                foreach (var d in q["ListOfTrnDtl"]?.AsArray() ?? new JsonArray())
                {
                    var line = d.DeepClone().AsObject();
                    line["lf"] = lf;
                    line["lk"] = Store.NextId(doc, "orderline");
                    line["ib"] = false;
                    dtls.Add(line);
                }
                return new JsonObject { ["lf"] = lf }.ToJsonString();
            }
            case "Order/GetOrderList":
            {
                long lf = Num(q["lf"]), cr = Num(q["cr"]), cs = Num(q["cs"]), mw = Num(q["mw"]);
                var hdrs = Store.List(doc, "orders").Where(h => lf != 0 ? Num(h["lf"]) == lf :
                    h["EndDate"] == null && h["DeleteDate"] == null && (cr == 0 || Num(h["CreateTime"]) >= cr) && (cs == 0 || Num(h["CreateTime"]) <= cs) && (mw == 0 || Num(h["mw"]) == mw)).ToList();
                var ids = hdrs.Select(h => Num(h["lf"])).ToHashSet();
                return new JsonObject
                {
                    ["ListOfTrnHdr"] = new JsonArray(hdrs.Select(h => h.DeepClone()).ToArray()),
                    ["ListOfTrnDtl"] = new JsonArray(Store.List(doc, "orderlines").Where(d => ids.Contains(Num(d["lf"]))).Select(d => d.DeepClone()).ToArray())
                }.ToJsonString();
            }
            case "Order/SetHdrRefId":
            {
                var h = Order(doc, q["ma"]);
                if (h == null) return "Order not found";
                h["lz"] = Str(q["lz"]);
                h["iy"] = Num(q["iy"]);
                return Ok("Record Saved");
            }
            case "Order/SetTrnHdrDate":
            {
                var h = Order(doc, q["ma"]);
                if (h == null) return "Order not found";
                h[Num(q["gm"]) == 1 ? "DeleteDate" : "EndDate"] = DateTime.Now;
                h["x"] = Str(q["x"]);
                return Ok("Record Saved");
            }
            case "Back/SetDtlLoaded":
            {
                var ids = Str(q["iy"]).Split(',', StringSplitOptions.RemoveEmptyEntries).Select(s => long.Parse(s.Trim())).ToHashSet();
                foreach (var d in Store.List(doc, "orderlines").Where(d => ids.Contains(Num(d["lk"])))) d["ib"] = q["ib"]?.GetValue<bool>() ?? true;
                return Ok("Record Saved");
            }
            case "Back/HasNewOrder":
            {
                var open = Store.List(doc, "orders").Where(h => h["EndDate"] == null && h["DeleteDate"] == null).Select(h => Num(h["lf"])).ToHashSet();
                var has = Store.List(doc, "orderlines").Any(d => open.Contains(Num(d["lf"])) && d["ib"]?.GetValue<bool>() != true);
                return new JsonObject { ["ht"] = has }.ToJsonString();
            }

            // ---- merchant settings ----
            case "Back/GetMchtConfig":
                return new JsonObject { ["ListOfMcht"] = new JsonArray(Config(doc, kp).DeepClone()) }.ToJsonString();
            case "Back/EditMchtConfig":
            {
                var cfg = Config(doc, kp);
                foreach (var (k, v) in q)
                    if (k is not ("av" or "f" or "m" or "kp")) cfg[k] = v?.DeepClone();
                if (parts != null)
                    foreach (var p in parts.Where(p => p.File != null && p.Name is "logo" or "banner"))
                    {
                        var name = $"{kp}_{p.Name}{Path.GetExtension(p.File)}";
                        SaveImage(name, p.Data);
                        cfg[p.Name == "logo" ? "mv" : "kq"] = name;
                    }
                return Ok("Record Saved");
            }
            case "Back/MchtImage":
                return Run("Back/EditMchtConfig", q, doc, parts, baseUrl, kp);
        }
        return $"Unknown operation {op}";
    }

    static string Ok(string msg) => new JsonObject { ["ht"] = msg }.ToJsonString();

    static JsonObject Config(JsonObject doc, string kp) => (doc["config"] ??= new JsonObject { ["kp"] = kp }).AsObject();

    static JsonObject Order(JsonObject doc, JsonNode ma) => Store.List(doc, "orders").FirstOrDefault(h => Num(h["lf"]) == Num(ma))?.AsObject();

    static void EndActive(JsonArray tables, string lz, long except)
    {
        foreach (var t in tables.Where(x => Str(x["odrtblTblNo"]) == lz && x["odrtblEndDate"] == null && Num(x["odrtblid"]) != except))
            t["odrtblEndDate"] = DateTime.UtcNow;
    }

    static void SaveImage(string name, byte[] data)
    {
        Directory.CreateDirectory(Path.Combine(Program.Data, "images"));
        File.WriteAllBytes(Path.Combine(Program.Data, "images", name), data);
    }

    // yyyyMMddHHmmss (as mdConvertDateToLong sends it) to a date the client's DataTable reads as one.
    static DateTime Time(JsonNode n) =>
        DateTime.TryParseExact(Str(n), "yyyyMMddHHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) ? d : DateTime.MinValue;

    static string Str(JsonNode n) => n == null ? "" : n.GetValueKind() == System.Text.Json.JsonValueKind.String ? n.GetValue<string>() : n.ToJsonString();

    static long Num(JsonNode n) => long.TryParse(Str(n), NumberStyles.Any, CultureInfo.InvariantCulture, out var v) ? v :
        decimal.TryParse(Str(n), NumberStyles.Any, CultureInfo.InvariantCulture, out var d) ? (long)d : 0;
}
