// Stand-in for the suite's web servers (login JSON of 005 CSqlconfig.CUserInfo), on 127.0.0.1 only.
// Usage: LocalServices.exe <port> <mysql user> <mysql password>
using System;
using System.Collections.Generic;
using System.Net;
using System.Text;

namespace LocalServices
{
    internal static class Program
    {
        // Path -> answer.
        private static readonly Dictionary<string, Func<HttpListenerRequest, string>> Routes =
            new Dictionary<string, Func<HttpListenerRequest, string>>(StringComparer.OrdinalIgnoreCase);

        private static int Main(string[] args)
        {
            if (args.Length < 3)
            {
                Console.Error.WriteLine("usage: LocalServices <port> <mysql user> <mysql password>");
                return 2;
            }
            string user = args[1], password = args[2];
            Routes["/api/loginuser.json"] = req =>
                "{\"success\":\"true\",\"user\":" + Json(user) + ",\"password\":" + Json(password) + "}";
            CninfoRoutes.Add(Routes);
            LicenceRoutes.Add(Routes);

            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + int.Parse(args[0]) + "/");
            listener.Start();
            Console.WriteLine("LocalServices listening on 127.0.0.1:" + args[0]);
            while (true)
            {
                HttpListenerContext ctx = listener.GetContext();
                Func<HttpListenerRequest, string> route;
                byte[] body;
                if (Routes.TryGetValue(ctx.Request.Url.AbsolutePath, out route))
                {
                    body = Encoding.UTF8.GetBytes(route(ctx.Request));
                    ctx.Response.ContentType = "application/json; charset=utf-8";
                }
                else
                {
                    ctx.Response.StatusCode = 404;
                    body = new byte[0];
                }
                ctx.Response.ContentLength64 = body.Length;
                ctx.Response.OutputStream.Write(body, 0, body.Length);
                ctx.Response.Close();
            }
        }

        private static string Json(string s)
        {
            return "\"" + s.Replace("\\", "\\\\").Replace("\"", "\\\"") + "\"";
        }
    }
}
