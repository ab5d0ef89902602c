// Stand-in for the stock-information server (cninfo) that 002 CCninfo calls (setting CninfoUrl): the
// keyword search and the announcement query, answered by filtering data/cninfo.json.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Web.Script.Serialization;

namespace LocalServices
{
    internal static class CninfoRoutes
    {
        private static readonly JavaScriptSerializer Json = new JavaScriptSerializer();

        internal static void Add(Dictionary<string, Func<HttpListenerRequest, string>> routes)
        {
            routes["/new/information/topSearch/query"] = Search;
            routes["/new/hisAnnouncement/query"] = Announcements;
        }

        private static List<Dictionary<string, object>> Data(string name)
        {
            string path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "cninfo.json");
            var all = (Dictionary<string, object>)Json.DeserializeObject(File.ReadAllText(path));
            return ((IEnumerable)all[name]).Cast<Dictionary<string, object>>().ToList();
        }

        private static string S(Dictionary<string, object> row, string key) => Convert.ToString(row[key], CultureInfo.InvariantCulture);

        // keyWord matches a code, a short name or its pinyin; CdetailOfQuery reads the first match.
        private static string Search(HttpListenerRequest req)
        {
            string key = req.QueryString["keyWord"] ?? "";
            int max = int.TryParse(req.QueryString["maxNum"], out int m) ? m : 10;
            var hits = Data("companies").Where(c => key.Length > 0 && (S(c, "code").Contains(key) || S(c, "zwjc").Contains(key)
                || S(c, "pinyin").IndexOf(key, StringComparison.OrdinalIgnoreCase) >= 0)).Take(max).ToList();
            return Json.Serialize(new Dictionary<string, object> { { "keyWord", key }, { "keyBoardList", hits.FirstOrDefault() } });
        }

        // stock=<code>,..., category (empty = all), seDate=yyyy-MM-dd~yyyy-MM-dd, pageNum/pageSize; newest first.
        private static string Announcements(HttpListenerRequest req)
        {
            string code = (req.QueryString["stock"] ?? "").Split(',')[0];
            string category = req.QueryString["category"] ?? "";
            string[] period = (req.QueryString["seDate"] ?? "").Split('~');
            long from = period.Length == 2 ? Millis(period[0]) : long.MinValue;
            long to = period.Length == 2 ? Millis(period[1]) + 86400000L - 1 : long.MaxValue;
            int page = int.TryParse(req.QueryString["pageNum"], out int p) && p > 0 ? p : 1;
            int size = int.TryParse(req.QueryString["pageSize"], out int s) && s > 0 ? s : 30;
            var hits = Data("announcements").Where(a => S(a, "secCode") == code
                    && (category.Length == 0 || category.Split(';').Contains(S(a, "category")))
                    && Convert.ToInt64(a["announcementTime"]) >= from && Convert.ToInt64(a["announcementTime"]) <= to)
                .OrderByDescending(a => Convert.ToInt64(a["announcementTime"])).ToList();
            var onPage = hits.Skip((page - 1) * size).Take(size).ToList();
            int pages = (hits.Count + size - 1) / size;
            return Json.Serialize(new Dictionary<string, object> {
                { "announcements", onPage.Count > 0 ? onPage : null }, { "categoryList", null }, { "hasMore", page < pages },
                { "totalAnnouncement", hits.Count }, { "totalRecordNum", hits.Count }, { "totalSecurities", 0 }, { "totalpages", pages } });
        }

        private static long Millis(string day) =>
            DateTime.TryParse(day, CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal | DateTimeStyles.AdjustToUniversal, out DateTime d)
                ? new DateTimeOffset(d, TimeSpan.Zero).ToUnixTimeMilliseconds() : 0;
    }
}
