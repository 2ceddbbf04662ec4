// Stand-in for the club's SOAP web service WSValdeRix.asmx (a SQL database and a file store on a
// Windows server), which can't be had here. Written from the two proxies that call it
// (ValdeRix/wsvalderix, AutoUpdate/WSValdeRix) and the SQL the project sends.
// Serves SOAP 1.1 over HTTP on 127.0.0.1:<port>, answering in the XML namespace of each request:
//   Connect(SQL)              runs the SQL on a SQLite database, returns the result as a DataSet
//   SendFile(FileToSend)      returns a file's bytes
//   GetFile(FileToGet, Path)  stores bytes as a file
//   SendDir(DirToSend)        returns {file byte arrays, file names} of a folder
// Server paths (D:\ValdeRix\..., C:\FTP.ValdeRix\..., C:\Inetpub\...) map into the data folder, the
// drive letter becoming a folder (D:\ValdeRix\a.txt -> <data>/D/ValdeRix/a.txt). The database
// (<data>/club.db) is made from club.sql on first start.
// Usage: mono ClubServer.exe <port> [<data folder>]
using System;
using System.Data;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml;
using Mono.Data.Sqlite;

namespace ClubServer
{
    public class ClubService
    {
        const string Soap = "http://schemas.xmlsoap.org/soap/envelope/";
        const string Xsi = "http://www.w3.org/2001/XMLSchema-instance";
        const string Xsd = "http://www.w3.org/2001/XMLSchema";

        readonly string dataDir;
        readonly string connectionString;
        HttpListener listener;

        public ClubService(string dataFolder)
        {
            dataDir = Path.GetFullPath(dataFolder).TrimEnd('/');
            Directory.CreateDirectory(dataDir);
            string db = Path.Combine(dataDir, "club.db");
            connectionString = "Data Source=" + db;
            if (!File.Exists(db))
            {
                string schema = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "club.sql"));
                using (var con = new SqliteConnection(connectionString))
                using (var cmd = con.CreateCommand())
                {
                    con.Open();
                    cmd.CommandText = schema;
                    cmd.ExecuteNonQuery();
                }
            }
        }

        public string DataFolder { get { return dataDir; } }

        public void Start(int port)
        {
            listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        /// <summary>
        /// Calls are handled one at a time on this single thread, so a slow call holds up the ones
        /// behind it, unlike an ASP.NET .asmx service under IIS, which serves calls concurrently.
        /// </summary>
        void Serve()
        {
            while (true)
            {
                HttpListenerContext ctx;
                try { ctx = listener.GetContext(); }
                catch { return; }
                Handle(ctx);
            }
        }

        void Handle(HttpListenerContext ctx)
        {
            var body = new MemoryStream();
            var w = XmlWriter.Create(body, new XmlWriterSettings { Encoding = new UTF8Encoding(false) });
            w.WriteStartElement("soap", "Envelope", Soap);
            w.WriteAttributeString("xmlns", "xsi", null, Xsi);
            w.WriteAttributeString("xmlns", "xsd", null, Xsd);
            w.WriteStartElement("Body", Soap);
            int status = 200;
            string method = "";
            try
            {
                var req = new XmlDocument();
                req.Load(ctx.Request.InputStream);
                // The method is taken from the first element inside the SOAP body, and the
                // SOAPAction header is never read, whereas ASP.NET routes .asmx calls by
                // SOAPAction by default.
                var call = (XmlElement)req.GetElementsByTagName("Body", Soap)[0].FirstChild;
                while (call.NodeType != XmlNodeType.Element) call = (XmlElement)call.NextSibling;
                method = call.LocalName;
                string ns = call.NamespaceURI;
                var reply = new MemoryStream();
                var r = XmlWriter.Create(reply, new XmlWriterSettings { Encoding = new UTF8Encoding(false), OmitXmlDeclaration = true });
                r.WriteStartElement(method + "Response", ns);
                switch (method)
                {
                    case "Connect":
                        DataSet ds = Connect(Arg(call, "SQL"));
                        r.WriteStartElement("ConnectResult", ns);
                        ds.WriteXmlSchema(r);
                        ds.WriteXml(r, XmlWriteMode.DiffGram);
                        r.WriteEndElement();
                        break;
                    case "SendFile":
                        byte[] bytes = File.ReadAllBytes(MapPath(Arg(call, "FileToSend")));
                        r.WriteStartElement("SendFileResult", ns);
                        r.WriteBase64(bytes, 0, bytes.Length);
                        r.WriteEndElement();
                        break;
                    case "GetFile":
                        string target = MapPath(Arg(call, "Path"));
                        Directory.CreateDirectory(Path.GetDirectoryName(target));
                        File.WriteAllBytes(target, Convert.FromBase64String(Arg(call, "FileToGet")));
                        break;
                    case "SendDir":
                        string[] files = Directory.GetFiles(MapPath(Arg(call, "DirToSend")));
                        Array.Sort(files, StringComparer.Ordinal);
                        r.WriteStartElement("SendDirResult", ns);
                        r.WriteStartElement("anyType", ns);
                        r.WriteAttributeString("type", Xsi, "ArrayOfAnyType");
                        foreach (string f in files)
                        {
                            byte[] b = File.ReadAllBytes(f);
                            r.WriteStartElement("anyType", ns);
                            r.WriteAttributeString("type", Xsi, "xsd:base64Binary");
                            r.WriteBase64(b, 0, b.Length);
                            r.WriteEndElement();
                        }
                        r.WriteEndElement();
                        r.WriteStartElement("anyType", ns);
                        r.WriteAttributeString("type", Xsi, "ArrayOfAnyType");
                        foreach (string f in files)
                        {
                            r.WriteStartElement("anyType", ns);
                            r.WriteAttributeString("type", Xsi, "xsd:string");
                            r.WriteString(Path.GetFileName(f));
                            r.WriteEndElement();
                        }
                        r.WriteEndElement();
                        r.WriteEndElement();
                        break;
                    default:
                        throw new InvalidOperationException("Unknown method " + method);
                }
                r.WriteEndElement();
                r.Flush();
                reply.Position = 0;
                w.WriteNode(XmlReader.Create(reply), true);
            }
            catch (Exception ex)
            {
                status = 500;
                w.WriteStartElement("Fault", Soap);
                w.WriteElementString("faultcode", "soap:Server");
                // The fault string is the bare exception message and no detail element follows it,
                // whereas ASP.NET puts "Server was unable to process request. --->" before the
                // message and adds an empty detail element. An unknown method also gets
                // soap:Server here, where ASP.NET answers a SOAPAction it does not recognise with
                // a soap:Client fault.
                w.WriteElementString("faultstring", ex.Message);
                w.WriteEndElement();
                Console.Error.WriteLine(method + ": " + ex.Message);
            }
            w.WriteEndElement();
            w.WriteEndElement();
            w.Flush();
            try
            {
                ctx.Response.StatusCode = status;
                ctx.Response.ContentType = "text/xml; charset=utf-8";
                ctx.Response.ContentLength64 = body.Length;
                ctx.Response.OutputStream.Write(body.ToArray(), 0, (int)body.Length);
                ctx.Response.Close();
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex.Message);
            }
        }

        static string Arg(XmlElement call, string name)
        {
            foreach (XmlNode n in call.ChildNodes)
                if (n.LocalName == name) return n.InnerText;
            return null;
        }

        DataSet Connect(string sql)
        {
            var ds = new DataSet();
            using (var con = new SqliteConnection(connectionString))
            {
                con.Open();
                new SqliteDataAdapter(sql, con).Fill(ds);
            }
            return ds;
        }

        // D:\ValdeRix\a.txt -> <data>/D/ValdeRix/a.txt
        string MapPath(string serverPath)
        {
            string p = serverPath.Replace('\\', '/');
            if (p.Length >= 2 && p[1] == ':') p = p.Substring(0, 1) + p.Substring(2);
            return Path.Combine(dataDir, p.TrimStart('/'));
        }
    }

    static class Program
    {
        static void Main(string[] args)
        {
            int port = int.Parse(args[0]);
            string data = args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");
            var service = new ClubService(data);
            service.Start(port);
            Console.WriteLine("Club stand-in on http://127.0.0.1:" + port + "/WSValdeRix.asmx, data in " + service.DataFolder);
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
