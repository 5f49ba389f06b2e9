// Stand-in for the vendor's web API (licence, tickets, online projects, calculation), which can't be had.
// Every request must carry the signature headers of DorraLor.Standard's ApiHelperClient, checked with DorraLor.Standard's ApiHelperServer.
// Licence and ticket endpoints always refuse; folder/project endpoints keep what they get in memory and hand it back;
// calculation, demo and ticket-count endpoints refuse for want of a valid ticket.
// Answers are DorraLor.Standard WebServiceResult envelopes; a refusal carries a WebException whose StatusCode is also the HTTP status.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.Json;
using DorraLor.Web;
using DorraLor.Web.Helpers;

namespace WebApi
{
    /// <summary>
    /// Handle reads the whole body as UTF-8 and rebuilds the signature from the full URL, the body
    /// and the request headers with the secret key given to the constructor. Unless that matches
    /// the Signature header exactly, it answers with an InvalidKey refusal; otherwise Answer routes
    /// by the lower-cased path with any trailing slash cut off. Project and folder rows live in two
    /// dictionaries that share one counter, lastId, so no new id is ever handed out twice. A save
    /// with an unknown ProjectId, 0 included, makes a new row. Each answer is serialized as JSON,
    /// and its StatusCode becomes the HTTP status.
    /// </summary>
    public class ApiServer
    {
        // Codes as in SeldeRia.En.StatusCode.
        const int InvalidKey = 460, TicketNotFound = 465, LicenseNotFound = 481, InvalidFolder = 483, ProjectNotFound = 484;

        class Row
        {
            public int Id, ParentId;
            public string Name;
            public DateTime DateUtc;
            public JsonElement? Project;
        }

        readonly string secretKey;
        readonly Dictionary<int, Row> folders = new Dictionary<int, Row>(), projects = new Dictionary<int, Row>();
        int lastId;

        public ApiServer(string secretKey) { this.secretKey = secretKey; }

        public void Handle(HttpListenerContext context)
        {
            var request = context.Request;
            string body;
            using (var reader = new StreamReader(request.InputStream, Encoding.UTF8)) body = reader.ReadToEnd();

            var header = new ApiHelperServer
            {
                Uri = request.Url.GetLeftPart(UriPartial.Authority) + request.RawUrl,
                ContentString = body,
                Timestamp = request.Headers[HttpHeaderNameEnum.Timestamp.ToString()] ?? "",
                ClientKey = request.Headers[HttpHeaderNameEnum.ClientKey.ToString()],
                UserKey = request.Headers[HttpHeaderNameEnum.UserKey.ToString()],
                UserAgent = request.Headers[HttpHeaderNameEnum.UserAgent.ToString()] ?? "",
                UserInfo = request.Headers[HttpHeaderNameEnum.UserInfo.ToString()] ?? "",
                SignString = request.Headers[HttpHeaderNameEnum.Signature.ToString()] ?? ""
            };

            WebServiceResult answer;
            if (!string.Equals(header.GetSignRequest(secretKey), header.SignString, StringComparison.Ordinal))
                answer = Refuse(InvalidKey, "Key ist ungültig (Signatur).");
            else
                answer = Answer(request.Url.AbsolutePath.TrimEnd('/'), body);
            Console.WriteLine($"{request.HttpMethod} {request.RawUrl} -> {answer.StatusCode}");

            var bytes = Encoding.UTF8.GetBytes(JsonSerializer.Serialize(answer, answer.GetType()));
            var response = context.Response;
            response.StatusCode = answer.StatusCode;
            response.StatusDescription = answer.StatusCode == 200 ? "OK" : "Refused";
            response.ContentType = "application/json; charset=utf-8";
            response.ContentLength64 = bytes.Length;
            response.OutputStream.Write(bytes, 0, bytes.Length);
            response.Close();
        }

        static WebServiceResult Refuse(int statusCode, string message)
        {
            return new WebServiceResult { Exception = new DorraLor.Web.WebException(message) { StatusCode = statusCode } };
        }

        WebServiceResult Answer(string path, string body)
        {
            var lower = path.ToLowerInvariant();
            if (lower.StartsWith("/api/license/")) return Refuse(LicenseNotFound, "Lizenz nicht vorhanden.");
            if (lower.StartsWith("/api/tickets/")) return Refuse(TicketNotFound, "Ticket nicht gefunden.");
            if (!lower.StartsWith("/api/cutopti/")) return Refuse(404, "Unbekannter Endpunkt: " + path);

            JsonElement source;
            using (var doc = JsonDocument.Parse(body == "" ? "{}" : body)) source = doc.RootElement.Clone();
            switch (lower.Substring("/api/cutopti/".Length))
            {
                case "projectsave": return ProjectSave(source);
                case "projectopen": return ProjectOpen(source);
                case "saveofflineproject": return SaveOfflineProject(source);
                case "getwebfolders": return GetWebFolders(source);
                case "updaterow": return UpdateRow(source);
                default: return Refuse(TicketNotFound, "Ticket nicht gefunden."); // Calculate, GetCalculation(s), GetOptiDemo*, UserAction
            }
        }

        static JsonElement? Get(JsonElement source, string name)
        {
            return source.ValueKind == JsonValueKind.Object && source.TryGetProperty(name, out var value) && value.ValueKind != JsonValueKind.Null ? value : (JsonElement?)null;
        }

        static int GetInt(JsonElement source, string name, int otherwise) { return Get(source, name)?.GetInt32() ?? otherwise; }
        static string GetString(JsonElement source, string name) { return Get(source, name)?.GetString(); }

        WebServiceResult ProjectSave(JsonElement source)
        {
            var id = GetInt(source, "ProjectId", 0);
            if (!projects.TryGetValue(id, out var row)) projects[id = ++lastId] = row = new Row { Id = id };
            row.Name = GetString(source, "ProjectName");
            row.ParentId = GetInt(source, "FolderId", -1);
            row.Project = Get(source, "OptiOnlineProject");
            row.DateUtc = DateTime.UtcNow;
            return new WebServiceResult(new Dictionary<string, object> { ["FolderId"] = row.ParentId, ["ProjectId"] = row.Id });
        }

        WebServiceResult ProjectOpen(JsonElement source)
        {
            if (!projects.TryGetValue(GetInt(source, "ProjectId", 0), out var row)) return Refuse(ProjectNotFound, "Projekt nicht gefunden.");
            return new WebServiceResult(new Dictionary<string, object> { ["OptiOnlineProject"] = row.Project, ["FolderId"] = row.ParentId, ["ProjectName"] = row.Name });
        }

        WebServiceResult SaveOfflineProject(JsonElement source)
        {
            var id = ++lastId;
            projects[id] = new Row { Id = id, ParentId = -1, Name = "Offline", DateUtc = DateTime.UtcNow, Project = Get(source, "OptiOnlineProject") };
            return new WebServiceResult(new Dictionary<string, object>());
        }

        WebServiceResult GetWebFolders(JsonElement source)
        {
            var minDate = DateTime.UtcNow.AddDays(-GetInt(source, "MaxProjectAgeInDays", 1000));
            var inclProjects = Get(source, "InclProjects")?.GetBoolean() ?? false;
            var data = new Dictionary<string, object>
            {
                ["ProjectGroupTb"] = folders.Values.Select(f => new Dictionary<string, object> { ["Id"] = f.Id, ["Name"] = f.Name, ["DateUtc"] = f.DateUtc, ["ParentId"] = f.ParentId }).ToList(),
                ["ProjectTb"] = projects.Values.Where(p => inclProjects && p.DateUtc >= minDate)
                    .Select(p => new Dictionary<string, object> { ["Id"] = p.Id, ["Name"] = p.Name, ["DateUtc"] = p.DateUtc, ["GroupId"] = p.ParentId }).ToList()
            };
            return new WebServiceResult(new Dictionary<string, object> { ["WebFolders"] = data });
        }

        WebServiceResult UpdateRow(JsonElement source)
        {
            // RowType: 0 Project, 1 ProjectGroup; ItemChangedType (DorraLor.Standard): 0 Add, 1 Change, 2 Delete.
            var rows = GetInt(source, "RowType", 0) == 1 ? folders : projects;
            var change = GetInt(source, "ItemChangedType", 0);
            var id = GetInt(source, "IdValue", -1);
            Row row;
            if (change == 0) rows[id = ++lastId] = row = new Row { Id = id };
            else if (!rows.TryGetValue(id, out row)) return Refuse(rows == folders ? InvalidFolder : ProjectNotFound, rows == folders ? "Verzeichnis nicht gefunden." : "Projekt nicht gefunden.");
            if (change == 2) rows.Remove(id);
            else
            {
                row.Name = GetString(source, "Name") ?? row.Name;
                row.ParentId = GetInt(source, "ParentId", row.ParentId);
                row.DateUtc = DateTime.UtcNow;
            }
            return new WebServiceResult(new Dictionary<string, object> { ["Success"] = true, ["Id"] = id });
        }
    }
}
