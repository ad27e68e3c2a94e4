// Stands in for the C2B pay service of the member app (the front POS's dlgC2B_IBPay): the POS asks a member,
// by phone number, to approve paying an amount by IB Pay or by points (IBPay/Request), polls the request
// (IBPay/Status) and may withdraw it (IBPay/Cancel); the member answers on the phone (IBPay/Reply, the
// stand-in's side of the member app: the member's last request still waiting is approved or rejected).
// Requests are kept in the data folder (c2b.json).
using System.Text.Json.Nodes;

namespace WebSvcStandIn;

static class C2B
{
    public static string Handle(string op, string json)
    {
        var q = JsonNode.Parse(json.Trim() == "" ? "{}" : json).AsObject();
        return Store.Use("c2b.json", doc =>
        {
            var reqs = Store.List(doc, "requests");
            JsonObject Find(Func<JsonNode, bool> match) => reqs.LastOrDefault(r => match(r))?.AsObject();
            JsonObject byId = Find(r => r["RequestId"]?.ToString() == q["RequestId"]?.ToString());
            switch (op)
            {
                case "IBPay/Request":
                    if ((q["PhoneNo"]?.ToString() ?? "") == "") return Reply(0, "", "Phone number is empty.");
                    var req = q.DeepClone().AsObject();
                    req["RequestId"] = Store.NextId(doc, "request");
                    req["Status"] = "pending";
                    reqs.Add(req);
                    return Reply((long)req["RequestId"], "pending", "");
                case "IBPay/Status":
                    return byId == null ? Reply(0, "failed", "Request not found.") : Reply((long)byId["RequestId"], byId["Status"]?.ToString(), byId["Message"]?.ToString() ?? "");
                case "IBPay/Cancel":
                    if (byId != null && byId["Status"]?.ToString() == "pending") byId["Status"] = "cancelled";
                    return byId == null ? Reply(0, "failed", "Request not found.") : Reply((long)byId["RequestId"], byId["Status"]?.ToString(), "");
                case "IBPay/Reply":
                    var wait = Find(r => r["PhoneNo"]?.ToString() == q["PhoneNo"]?.ToString() && r["Status"]?.ToString() == "pending");
                    if (wait == null) return Reply(0, "", "No request waiting.");
                    bool ok = q["Approve"]?.GetValue<bool>() == true;
                    wait["Status"] = ok ? "approved" : "rejected";
                    if (!ok) wait["Message"] = "Rejected by customer.";
                    return Reply((long)wait["RequestId"], wait["Status"].ToString(), "");
                default:
                    return Reply(0, "failed", "Unknown operation " + op);
            }
        });
    }

    static string Reply(long id, string status, string msg) =>
        new JsonObject { ["RequestId"] = id, ["Status"] = status, ["Message"] = msg }.ToJsonString();
}
