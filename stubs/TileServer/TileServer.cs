// Stand-in for the map tile web service (SOAP 1.1, TerraService.asmx) that ValdeRix's Getmap
// reaches through ValdeRix.net.terraservice.TerraService. The real service can't be had here.
// It answers the four calls Getmap makes:
//   GetPlaceFacts      the place's centre, from places.txt (City|State|Country|Lat|Lon); unknown place: SOAP fault
//   GetAreaFromPt      the grid of 200-pixel tiles covering width x height pixels around a point
//   GetAreaFromTileId  the same, centred on the given tile
//   GetTile            a plain 200x200 JPEG showing the tile's theme, scale and id
// Tiles lie on a spherical transverse Mercator grid per 6-degree zone (the Scene); metres per pixel
// double with each Scale step, 1 m at Scale1m. Tile Y grows to the north.
// Usage: mono TileServer.exe [port]   (default 8732, on 127.0.0.1)
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml;

namespace TileServer
{
    public static class Program
    {
        const string Ns = "http://terraserver-usa.com/terraserver/";
        const string SoapNs = "http://schemas.xmlsoap.org/soap/envelope/";
        const int TilePx = 200;
        const double R = 6371000.0, K0 = 0.9996, FalseEasting = 500000.0;
        static readonly string[] Scales = {
            "Scale1mm", "Scale2mm", "Scale4mm", "Scale8mm", "Scale16mm", "Scale32mm", "Scale63mm", "Scale125mm",
            "Scale250mm", "Scale500mm", "Scale1m", "Scale2m", "Scale4m", "Scale8m", "Scale16m", "Scale32m",
            "Scale64m", "Scale128m", "Scale256m", "Scale512m", "Scale1km", "Scale2km", "Scale4km", "Scale8km", "Scale16km" };

        public static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 8732;
            Start(port);
            Console.WriteLine("Tile service stand-in on http://127.0.0.1:" + port + "/TerraService.asmx");
            Thread.Sleep(Timeout.Infinite);
        }

        // Listens on 127.0.0.1:port and answers on a background thread; Stop() the result to end it.
        public static HttpListener Start(int port)
        {
            var places = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "places.txt"));
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            var t = new Thread(() =>
            {
                // Requests are answered one after another on this one thread, unlike an ASP.NET
                // .asmx service under IIS, which serves calls concurrently.
                while (listener.IsListening)
                {
                    HttpListenerContext ctx;
                    try { ctx = listener.GetContext(); } catch { break; }
                    Answer(ctx, places);
                }
            });
            t.IsBackground = true;
            t.Start();
            return listener;
        }

        static void Answer(HttpListenerContext ctx, string[] places)
        {
            string body;
            int status = 200;
            try
            {
                var req = new XmlDocument();
                req.Load(ctx.Request.InputStream);
                var nm = new XmlNamespaceManager(req.NameTable);
                nm.AddNamespace("s", SoapNs);
                // The call is chosen by the first element under the SOAP body, and the SOAPAction
                // header is ignored, whereas ASP.NET routes .asmx calls by SOAPAction by default.
                var call = (XmlElement)req.SelectSingleNode("/s:Envelope/s:Body/*", nm);
                body = Envelope(w => Dispatch(call, places, w));
            }
            catch (Exception ex)
            {
                status = 500;
                body = Envelope(w =>
                {
                    w.WriteStartElement("soap", "Fault", SoapNs);
                    w.WriteElementString("faultcode", "soap:Server");
                    // The fault string is only the exception message, whereas ASP.NET puts "Server
                    // was unable to process request. --->" before it.
                    w.WriteElementString("faultstring", ex.Message);
                    w.WriteElementString("detail", "");
                    w.WriteEndElement();
                });
            }
            var bytes = Encoding.UTF8.GetBytes(body);
            ctx.Response.StatusCode = status;
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            ctx.Response.ContentLength64 = bytes.Length;
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
            ctx.Response.Close();
        }

        static string Envelope(Action<XmlWriter> content)
        {
            var sb = new StringBuilder();
            using (var w = XmlWriter.Create(sb, new XmlWriterSettings { OmitXmlDeclaration = true }))
            {
                w.WriteStartElement("soap", "Envelope", SoapNs);
                w.WriteStartElement("soap", "Body", SoapNs);
                content(w);
                w.WriteEndElement();
                w.WriteEndElement();
            }
            return sb.ToString();
        }

        static void Dispatch(XmlElement call, string[] places, XmlWriter w)
        {
            w.WriteStartElement(call.LocalName + "Response", Ns);
            w.WriteStartElement(call.LocalName + "Result", Ns);
            switch (call.LocalName)
            {
                case "GetPlaceFacts":
                    var place = Child(call, "place");
                    string city = Text(place, "City"), state = Text(place, "State"), country = Text(place, "Country");
                    string[] found = null;
                    foreach (var line in places)
                    {
                        var f = line.Split('|');
                        if (f.Length == 5 && Same(f[0], city) && Same(f[1], state) && (country.Trim() == "" || Same(f[2], country)))
                            found = f;
                    }
                    if (found == null) throw new Exception("Place not found: " + city + ", " + state + ", " + country);
                    WritePt(w, "Center", Num(found[4]), Num(found[3]));
                    break;
                case "GetAreaFromPt":
                {
                    var pt = Child(call, "center");
                    double lon = Num(Text(pt, "Lon")), lat = Num(Text(pt, "Lat"));
                    int scale = Array.IndexOf(Scales, Text(call, "scale"));
                    int zone = (int)Math.Floor((lon + 180) / 6) + 1;
                    double e, n;
                    Project(zone, lon, lat, out e, out n);
                    double mpp = MetresPerPixel(scale);
                    WriteArea(w, Text(call, "theme"), scale, zone, (long)Math.Round(e / mpp), (long)Math.Round(n / mpp),
                        int.Parse(Text(call, "displayPixWidth")), int.Parse(Text(call, "displayPixHeight")));
                    break;
                }
                case "GetAreaFromTileId":
                {
                    var id = Child(call, "id");
                    WriteArea(w, Text(id, "Theme"), Array.IndexOf(Scales, Text(id, "Scale")), int.Parse(Text(id, "Scene")),
                        long.Parse(Text(id, "X")) * TilePx + TilePx / 2, long.Parse(Text(id, "Y")) * TilePx + TilePx / 2,
                        int.Parse(Text(call, "displayPixWidth")), int.Parse(Text(call, "displayPixHeight")));
                    break;
                }
                case "GetTile":
                {
                    var id = Child(call, "id");
                    w.WriteString(Convert.ToBase64String(DrawTile(Text(id, "Theme"), Text(id, "Scale"), Text(id, "Scene"), Text(id, "X"), Text(id, "Y"))));
                    break;
                }
                default:
                    // An unknown call ends in a soap:Server fault here, where ASP.NET answers a
                    // SOAPAction it does not recognise with a soap:Client fault.
                    throw new Exception("Unknown call " + call.LocalName);
            }
            w.WriteEndElement();
            w.WriteEndElement();
        }

        // The area of w x h pixels centred on pixel (cx, cy) of the scene (cy counted northward).
        static void WriteArea(XmlWriter w, string theme, int scale, int scene, long cx, long cy, int width, int height)
        {
            if (scale < 0) throw new Exception("Unknown scale");
            long left = cx - width / 2, right = left + width - 1, bottom = cy - height / 2, top = bottom + height - 1;
            WriteCorner(w, "NorthWest", theme, scale, scene, left, top);
            WriteCorner(w, "NorthEast", theme, scale, scene, right, top);
            WriteCorner(w, "SouthWest", theme, scale, scene, left, bottom);
            WriteCorner(w, "Center", theme, scale, scene, cx, cy);
        }

        // The tile holding pixel (px, py) and the pixel's offset from that tile's top left corner.
        static void WriteCorner(XmlWriter w, string name, string theme, int scale, int scene, long px, long py)
        {
            long tx = FloorDiv(px, TilePx), ty = FloorDiv(py, TilePx);
            double mpp = MetresPerPixel(scale), lon, lat;
            Unproject(scene, (tx * TilePx + TilePx / 2) * mpp, (ty * TilePx + TilePx / 2) * mpp, out lon, out lat);
            w.WriteStartElement(name, Ns);
            w.WriteStartElement("TileMeta", Ns);
            w.WriteStartElement("Id", Ns);
            w.WriteElementString("Theme", Ns, theme);
            w.WriteElementString("Scale", Ns, Scales[scale]);
            w.WriteElementString("Scene", Ns, scene.ToString(CultureInfo.InvariantCulture));
            w.WriteElementString("X", Ns, tx.ToString(CultureInfo.InvariantCulture));
            w.WriteElementString("Y", Ns, ty.ToString(CultureInfo.InvariantCulture));
            w.WriteEndElement();
            WritePt(w, "Center", lon, lat);
            w.WriteEndElement();
            w.WriteStartElement("Offset", Ns);
            WritePt(w, "Point", px - tx * TilePx, ty * TilePx + TilePx - 1 - py);
            w.WriteEndElement();
            w.WriteEndElement();
        }

        static void WritePt(XmlWriter w, string name, double lon, double lat)
        {
            w.WriteStartElement(name, Ns);
            w.WriteElementString("Lon", Ns, XmlConvert.ToString(lon));
            w.WriteElementString("Lat", Ns, XmlConvert.ToString(lat));
            w.WriteEndElement();
        }

        static double MetresPerPixel(int scale) { return Math.Pow(2, scale - 10); }

        static long FloorDiv(long a, long b) { return (long)Math.Floor((double)a / b); }

        // Spherical transverse Mercator about the zone's central meridian: easting and northing in metres.
        static void Project(int zone, double lon, double lat, out double e, out double n)
        {
            double phi = lat * Math.PI / 180, dl = (lon - (zone * 6 - 183)) * Math.PI / 180;
            double b = Math.Cos(phi) * Math.Sin(dl);
            e = FalseEasting + 0.5 * K0 * R * Math.Log((1 + b) / (1 - b));
            n = K0 * R * Math.Atan2(Math.Tan(phi), Math.Cos(dl));
        }

        static void Unproject(int zone, double e, double n, out double lon, out double lat)
        {
            double x = (e - FalseEasting) / (K0 * R), d = n / (K0 * R);
            lat = Math.Asin(Math.Sin(d) / Math.Cosh(x)) * 180 / Math.PI;
            lon = (zone * 6 - 183) + Math.Atan2(Math.Sinh(x), Math.Cos(d)) * 180 / Math.PI;
        }

        static byte[] DrawTile(string theme, string scale, string scene, string x, string y)
        {
            using (var bmp = new Bitmap(TilePx, TilePx))
            using (var g = Graphics.FromImage(bmp))
            using (var font = new Font(FontFamily.GenericSansSerif, 10))
            {
                bool photo = theme == "Photo";
                g.Clear(photo ? Color.FromArgb(96, 112, 80) : Color.FromArgb(240, 232, 208));
                var ink = photo ? Brushes.White : Brushes.SaddleBrown;
                g.DrawRectangle(photo ? Pens.White : Pens.SaddleBrown, 0, 0, TilePx - 1, TilePx - 1);
                g.DrawString(theme + " " + scale, font, ink, 8, 70);
                g.DrawString("scene " + scene + "  X " + x + "  Y " + y, font, ink, 8, 100);
                using (var ms = new MemoryStream())
                {
                    bmp.Save(ms, ImageFormat.Jpeg);
                    return ms.ToArray();
                }
            }
        }

        static XmlElement Child(XmlElement e, string name)
        {
            foreach (XmlNode c in e.ChildNodes)
                if (c is XmlElement && c.LocalName == name) return (XmlElement)c;
            throw new Exception("Missing " + name);
        }

        static string Text(XmlElement e, string name)
        {
            foreach (XmlNode c in e.ChildNodes)
                if (c is XmlElement && c.LocalName == name) return c.InnerText;
            return "";
        }

        static double Num(string s) { return double.Parse(s, CultureInfo.InvariantCulture); }

        static bool Same(string a, string b) { return string.Equals(a.Trim(), b.Trim(), StringComparison.OrdinalIgnoreCase); }
    }
}
