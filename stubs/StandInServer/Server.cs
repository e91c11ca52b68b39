// Stand-in for the maker's update, statistic, LH-Store, briefing and feedback servers, which
// can't be had here. Bound to 127.0.0.1, it keeps everything in the data folder it is given:
//   update/release.txt          first line the version of the current release, the rest its
//                               description; update/ also holds the files it names for download
//   statistics/PC/USER/         the uploaded statistics files
//   store/products.xml, store/  the LH-Store products and their files
//   briefings/ID.txt            one briefing each; briefings/interval.txt a poll interval in ms
//   feedback/                   one file per feedback received
// Start: StandInServer.exe DATAFOLDER [PORT] (port 8765 by default, as in Learnhelper's settings).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace StandInServer
{
    public class Server
    {
        private readonly HttpListener listener = new HttpListener();
        private readonly string data;
        private readonly string address;

        public Server(string dataFolder, int port)
        {
            data = Path.GetFullPath(dataFolder);
            address = "http://127.0.0.1:" + port + "/";
            listener.Prefixes.Add(address);
        }

        public static void Main(string[] args)
        {
            var server = new Server(args[0], args.Length > 1 ? int.Parse(args[1]) : 8765);
            server.Start();
            Console.WriteLine("Stand-in server on " + server.address + " with data in " + server.data);
            System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite);
        }

        public void Start()
        {
            listener.Start();
            listener.BeginGetContext(OnRequest, null);
        }

        public void Stop()
        {
            listener.Close();
        }

        private void OnRequest(IAsyncResult result)
        {
            HttpListenerContext context;
            try
            {
                context = listener.EndGetContext(result);
                listener.BeginGetContext(OnRequest, null);
            }
            catch (ObjectDisposedException) { return; }
            catch (HttpListenerException) { return; }
            try
            {
                Handle(context.Request, context.Response);
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex);
                context.Response.StatusCode = 500;
            }
            context.Response.Close();
        }

        private void Handle(HttpListenerRequest request, HttpListenerResponse response)
        {
            string path = Uri.UnescapeDataString(request.Url.AbsolutePath).Trim('/');
            var query = request.QueryString;
            Console.WriteLine(request.HttpMethod + " " + request.Url);
            if (path == "update")
                Send(response, UpdateXml());
            else if (path == "uploadStat")
                SaveUpload(request, Folder("statistics", Safe(query["pc"]), Safe(query["user"])), null);
            else if (path == "store/getcategories")
                Send(response, StoreXml(query["country"], query["school"], query["level"], query["subject"]));
            else if (path == "store/uploadfile")
                AddProduct(request);
            else if (path == "briefing")
                Send(response, BriefingXml());
            else if (path == "feedback")
                SaveFeedback(request);
            else if ((path.StartsWith("update/") || path.StartsWith("store/files/")) && File.Exists(Path.Combine(data, path.Replace("files/", ""))))
                SendFile(response, Path.Combine(data, path.Replace("files/", "")));
            else
                response.StatusCode = 404;
        }

        // update: the release described in update/release.txt; with none, version 0.0 (no update).
        private string UpdateXml()
        {
            string file = Path.Combine(data, "update", "release.txt");
            string[] lines = File.Exists(file) ? File.ReadAllLines(file) : new[] { "0.0" };
            var update = new XElement("Update",
                new XElement("Version", lines[0].Trim()),
                new XElement("Description", string.Join(Environment.NewLine, lines.Skip(1))));
            foreach (string download in Directory.Exists(Path.GetDirectoryName(file)) ? Directory.GetFiles(Path.GetDirectoryName(file)) : new string[0])
            {
                if (Path.GetFileName(download) == "release.txt") continue;
                string url = address + "update/" + Uri.EscapeDataString(Path.GetFileName(download));
                update.Add(new XElement("Download", new XAttribute("method", "AppDownload"), url));
                update.Add(new XElement("Download", new XAttribute("method", "OpenBrowser"), url));
            }
            return update.ToString();
        }

        // store: the categories of all products and the products that match the chosen ones. A
        // chosen value that is no category of any product (such as "bitte wählen") chooses none.
        private string StoreXml(params string[] chosen)
        {
            string[] names = { "Country", "School", "Level", "Subject" };
            var products = Products().Root.Elements("Product").ToList();
            var store = new XElement("Store");
            var matching = products;
            for (int i = 0; i < names.Length; i++)
            {
                string name = names[i];
                var values = products.Select(p => (string)p.Attribute(name.ToLower())).Where(v => v != "").Distinct().ToList();
                store.Add(new XElement(name == "Country" ? "Countries" : name + "s", values.Select(v => new XElement(name, v))));
                if (values.Contains(chosen[i]))
                    matching = matching.Where(p => (string)p.Attribute(name.ToLower()) == chosen[i]).ToList();
            }
            store.Add(new XElement("Products", matching.Select(p => new XElement("Product",
                new XAttribute("download", address + "store/files/" + Uri.EscapeDataString((string)p.Attribute("file"))),
                new XAttribute("author", (string)p.Attribute("author")),
                new XAttribute("description", (string)p.Attribute("description")),
                (string)p.Attribute("name")))));
            return store.ToString();
        }

        private void AddProduct(HttpListenerRequest request)
        {
            lock (listener)
            {
                var query = request.QueryString;
                string file = SaveUpload(request, Folder("store"), Safe(query["name"]) + "_" + DateTime.Now.Ticks + ".lh");
                var products = Products();
                products.Root.Add(new XElement("Product",
                    new XAttribute("file", file), new XAttribute("name", query["name"] ?? ""),
                    new XAttribute("author", query["author"] ?? ""), new XAttribute("description", query["description"] ?? ""),
                    new XAttribute("country", query["country"] ?? ""), new XAttribute("school", query["school"] ?? ""),
                    new XAttribute("level", query["level"] ?? ""), new XAttribute("subject", query["subject"] ?? "")));
                products.Save(Path.Combine(data, "store", "products.xml"));
            }
        }

        private XDocument Products()
        {
            string file = Path.Combine(data, "store", "products.xml");
            return File.Exists(file) ? XDocument.Load(file) : new XDocument(new XElement("Products"));
        }

        // briefings: every briefings/ID.txt, with the interval of briefings/interval.txt if there.
        private string BriefingXml()
        {
            var briefings = new XElement("Briefings");
            string folder = Folder("briefings");
            foreach (string file in Directory.GetFiles(folder, "*.txt").OrderBy(f => f))
            {
                string id = Path.GetFileNameWithoutExtension(file);
                if (id == "interval")
                    briefings.Add(new XAttribute("interval", File.ReadAllText(file).Trim()));
                else
                    briefings.Add(new XElement("Briefing", new XAttribute("id", id), File.ReadAllText(file)));
            }
            return briefings.ToString();
        }

        private void SaveFeedback(HttpListenerRequest request)
        {
            string text = new StreamReader(request.InputStream, Encoding.UTF8).ReadToEnd();
            var query = request.QueryString;
            File.WriteAllText(Path.Combine(Folder("feedback"), DateTime.Now.Ticks + ".txt"),
                "Version: " + query["version"] + "\nPC: " + query["pc"] + "\nUser: " + query["user"] + "\n\n" + text);
        }

        // Takes the file of a multipart/form-data upload (as WebClient.UploadFile sends it) and
        // stores it in folder, under name or else the file name it was sent with.
        private string SaveUpload(HttpListenerRequest request, string folder, string name)
        {
            byte[] body;
            using (var memory = new MemoryStream())
            {
                request.InputStream.CopyTo(memory);
                body = memory.ToArray();
            }
            string boundary = "--" + request.ContentType.Split(new[] { "boundary=" }, StringSplitOptions.None)[1].Trim('"');
            // Latin-1 maps each byte to one char, so indexes in the text are indexes in the body.
            string text = Encoding.GetEncoding("ISO-8859-1").GetString(body);
            int start = text.IndexOf(boundary) + boundary.Length;
            int headerEnd = text.IndexOf("\r\n\r\n", start);
            string headers = text.Substring(start, headerEnd - start);
            int end = text.IndexOf("\r\n" + boundary, headerEnd);
            if (name == null)
                name = Safe(headers.Split(new[] { "filename=\"" }, StringSplitOptions.None)[1].Split('"')[0].Split('\\', '/').Last());
            File.WriteAllBytes(Path.Combine(folder, name), body.Skip(headerEnd + 4).Take(end - headerEnd - 4).ToArray());
            return name;
        }

        private void Send(HttpListenerResponse response, string xml)
        {
            response.ContentType = "text/xml; charset=utf-8";
            byte[] bytes = Encoding.UTF8.GetBytes(xml);
            response.OutputStream.Write(bytes, 0, bytes.Length);
        }

        private void SendFile(HttpListenerResponse response, string file)
        {
            byte[] bytes = File.ReadAllBytes(file);
            response.OutputStream.Write(bytes, 0, bytes.Length);
        }

        private string Folder(params string[] parts)
        {
            string folder = Path.Combine(new[] { data }.Concat(parts).ToArray());
            Directory.CreateDirectory(folder);
            return folder;
        }

        private static string Safe(string name)
        {
            return string.Concat((name ?? "").Select(c => Path.GetInvalidFileNameChars().Contains(c) || c == '\\' ? '_' : c));
        }
    }
}
