// Stand-in for CsharpHttpHelper's HttpHelper/HttpItem/HttpResult: one HTTP request with the framework's HttpWebRequest.
using System;
using System.IO;
using System.Net;
using System.Text;

namespace CsharpHttpHelper
{
    /// <summary>What to request.</summary>
    public class HttpItem
    {
        public string URL { get; set; } = "";
        public string Method { get; set; } = "GET";
        public string Accept { get; set; } = "*/*";
        public string UserAgent { get; set; } = "";
        public string ContentType { get; set; } = "";
        public string Postdata { get; set; } = "";
        public int Timeout { get; set; } = 100000;
        public Encoding Encoding { get; set; }
    }

    /// <summary>What came back: body text, status and headers.</summary>
    public class HttpResult
    {
        public string Html { get; set; } = "";
        public HttpStatusCode StatusCode { get; set; }
        public string StatusDescription { get; set; } = "";
        public WebHeaderCollection Header { get; set; }
    }

    public class HttpHelper
    {
        /// <summary>Sends the request and reads the reply as text; an HTTP error reply is returned, not thrown.</summary>
        public HttpResult GetHtml(HttpItem item)
        {
            var req = (HttpWebRequest)WebRequest.Create(item.URL);
            req.Method = item.Method;
            req.Accept = item.Accept;
            req.UserAgent = item.UserAgent;
            req.Timeout = item.Timeout;
            if (!string.IsNullOrEmpty(item.ContentType)) req.ContentType = item.ContentType;
            var enc = item.Encoding ?? Encoding.UTF8;
            if (!string.IsNullOrEmpty(item.Postdata) && !string.Equals(item.Method, "GET", StringComparison.OrdinalIgnoreCase))
            {
                var body = enc.GetBytes(item.Postdata);
                req.ContentLength = body.Length;
                using (var s = req.GetRequestStream()) s.Write(body, 0, body.Length);
            }
            HttpWebResponse resp;
            try { resp = (HttpWebResponse)req.GetResponse(); }
            catch (WebException ex) when (ex.Response is HttpWebResponse r) { resp = r; }
            using (resp)
            using (var reader = new StreamReader(resp.GetResponseStream(), enc))
                return new HttpResult { Html = reader.ReadToEnd(), StatusCode = resp.StatusCode, StatusDescription = resp.StatusDescription, Header = resp.Headers };
        }
    }
}
