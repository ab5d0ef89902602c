// Stand-in for 001 Pelrevan.Update's servers: the licence/registration server (setting UpdateApiUrl:
// licence check, registration, registration record), which always refuses, and the time service
// (setting TimeApiUrl), which answers this machine's clock in the shape MGetBeijingDate reads.
using System;
using System.Collections.Generic;
using System.Net;

namespace LocalServices
{
    internal static class LicenceRoutes
    {
        internal static void Add(Dictionary<string, Func<HttpListenerRequest, string>> routes)
        {
            // The reply shape of JsonToEntity.CBackjson: success, data, msg.
            routes["/api/update"] = req =>
                "{\"success\":false,\"data\":null,\"msg\":\"refused: no licence is issued on this machine (" + req.HttpMethod + ")\"}";
            routes["/ajax/queryServerData.html"] = req =>
                "{\"IsSuccess\":[\"true\"],\"ServerTime\":{\"value\":\"" + DateTimeOffset.UtcNow.ToUnixTimeMilliseconds() + "\"}}";
        }
    }
}
