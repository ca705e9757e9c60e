// STAND-IN for the vendor's licence server (the address in TLLInitChunk.APIURL), which is not to
// be had. A small HTTP server on http://localhost:<port>/ (port from the first argument, default
// 8931). It takes the JalteVex client's requests (HTTP POST, form fields action = trial | hwid |
// serial | deactivate, productid, hwid, serial, key) and ALWAYS refuses: every answer is HTTP 200,
// text/plain, "REFUSED", a newline and a refusal text built from the request. It never issues a
// licence or a key request. One line per request goes to the console. Ctrl+C or kill stops it.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Text;

namespace LicenseServer
{
    public static class Program
    {
        private const int DefaultPort = 8931;
        private const int MaxFieldLength = 200;

        public static int Main(string[] args)
        {
            int port = DefaultPort;
            if (args.Length > 0 && (!int.TryParse(args[0], NumberStyles.None, CultureInfo.InvariantCulture, out port) || port < 1 || port > 65535))
            {
                Console.Error.WriteLine("usage: LicenseServer.exe [port]   (default " + DefaultPort + ")");
                return 2;
            }
            HttpListener listener = new HttpListener();
            listener.Prefixes.Add("http://localhost:" + port + "/");
            listener.Start();
            Console.CancelKeyPress += delegate (object sender, ConsoleCancelEventArgs e)
            {
                e.Cancel = true;
                listener.Stop();
            };
            Console.WriteLine("Licence server stand-in listening on http://localhost:" + port + "/ (refuses every request)");
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try
                {
                    context = listener.GetContext();
                }
                catch (HttpListenerException)
                {
                    break;
                }
                catch (ObjectDisposedException)
                {
                    break;
                }
                catch (InvalidOperationException)
                {
                    break;
                }
                try
                {
                    Answer(context);
                }
                catch (Exception ex)
                {
                    Console.WriteLine(DateTime.Now.ToString("s", CultureInfo.InvariantCulture) + " error answering a request: " + ex.Message);
                }
            }
            Console.WriteLine("Licence server stand-in stopped.");
            return 0;
        }

        private static void Answer(HttpListenerContext context)
        {
            HttpListenerRequest request = context.Request;
            string form;
            if (request.HasEntityBody)
            {
                using (StreamReader reader = new StreamReader(request.InputStream, Encoding.UTF8))
                {
                    form = reader.ReadToEnd();
                }
            }
            else
            {
                form = request.Url.Query.TrimStart('?');
            }
            Dictionary<string, string> fields = ParseForm(form);
            string refusal = Refusal(fields);
            // Logged before answering: the request's details are gone once the answer is sent.
            Console.WriteLine(DateTime.Now.ToString("s", CultureInfo.InvariantCulture) + " " + request.HttpMethod + " " + request.Url.AbsolutePath
                + " from " + request.RemoteEndPoint + ": REFUSED " + refusal);
            byte[] body = Encoding.UTF8.GetBytes("REFUSED\n" + refusal + "\n");
            context.Response.StatusCode = 200;
            context.Response.ContentType = "text/plain; charset=utf-8";
            context.Response.ContentLength64 = body.Length;
            context.Response.OutputStream.Write(body, 0, body.Length);
            context.Response.OutputStream.Close();
        }

        /// <summary>
        /// The refusal names the action, the product and the serial or hardware id it concerned.
        /// </summary>
        private static string Refusal(Dictionary<string, string> fields)
        {
            string action = Field(fields, "action");
            string product = Field(fields, "productid");
            string hwid = Field(fields, "hwid");
            string serial = Field(fields, "serial");
            string tail = ": this licence server stand-in issues no licences.";
            switch (action)
            {
                case "trial":
                    return "Trial for product '" + product + "' refused for hardware id '" + hwid + "'" + tail;
                case "hwid":
                    return "Machine-ID activation of product '" + product + "' refused for hardware id '" + hwid + "'" + tail;
                case "serial":
                    return "Serial activation of product '" + product + "' refused for serial '" + serial + "' (hardware id '" + hwid + "')" + tail;
                case "deactivate":
                    return "Deactivation of product '" + product + "' refused for serial '" + serial + "' (hardware id '" + hwid + "')" + tail;
                default:
                    return "Request '" + action + "' for product '" + product + "' refused: unknown action; this licence server stand-in issues no licences.";
            }
        }

        private static string Field(Dictionary<string, string> fields, string name)
        {
            string value;
            if (!fields.TryGetValue(name, out value))
            {
                return string.Empty;
            }
            // Keeps the answer to its two lines and of modest size.
            StringBuilder clean = new StringBuilder();
            foreach (char c in value)
            {
                if (clean.Length >= MaxFieldLength)
                {
                    break;
                }
                clean.Append(char.IsControl(c) ? ' ' : c);
            }
            return clean.ToString();
        }

        /// <summary>
        /// application/x-www-form-urlencoded: name=value pairs joined by '&amp;', '+' for a space.
        /// The first occurrence of a name wins.
        /// </summary>
        private static Dictionary<string, string> ParseForm(string form)
        {
            Dictionary<string, string> fields = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string pair in form.Split('&'))
            {
                if (pair.Length == 0)
                {
                    continue;
                }
                int equals = pair.IndexOf('=');
                string name = Decode(equals < 0 ? pair : pair.Substring(0, equals));
                string value = equals < 0 ? string.Empty : Decode(pair.Substring(equals + 1));
                if (!fields.ContainsKey(name))
                {
                    fields[name] = value;
                }
            }
            return fields;
        }

        private static string Decode(string text)
        {
            try
            {
                return Uri.UnescapeDataString(text.Replace('+', ' '));
            }
            catch (UriFormatException)
            {
                return text;
            }
        }
    }
}
