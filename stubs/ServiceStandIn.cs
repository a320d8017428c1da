// A stand-in for the two hosted services that the programs call, which can't be reached from
// here: the language-model service (chat completions, audio transcriptions and translations)
// and the PDF-chat service (sources and chats). It answers on 127.0.0.1 under /v1 and computes
// every reply from the request. No language model can be had here, so a chat answer shows the
// last user message and how many messages came; speech is recognized by sox and
// pocketsphinx_continuous, a PDF's text is read by pdftotext, and a question about a PDF is
// answered with the sentences that share the most words with it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Web.Script.Serialization;

namespace StandIn
{
    public class ServiceStandIn
    {
        readonly HttpListener listener = new HttpListener();
        readonly Dictionary<string, string> sources = new Dictionary<string, string>();
        readonly JavaScriptSerializer json = new JavaScriptSerializer();
        Thread thread;

        static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 5081;
            new ServiceStandIn().Start(port);
            Console.WriteLine("Listening on http://127.0.0.1:" + port + "/v1");
            Thread.Sleep(Timeout.Infinite);
        }

        public void Start(int port)
        {
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/v1/");
            listener.Start();
            thread = new Thread(Serve) { IsBackground = true };
            thread.Start();
        }

        public void Stop()
        {
            listener.Close();
            thread.Join();
        }

        void Serve()
        {
            while (true)
            {
                HttpListenerContext context;
                try { context = listener.GetContext(); }
                catch (Exception) { return; } // the listener was stopped
                try { Answer(context); }
                catch (Exception ex) { Reply(context, 500, Error(ex.Message)); }
            }
        }

        void Answer(HttpListenerContext context)
        {
            HttpListenerRequest request = context.Request;
            byte[] body;
            using (var copy = new MemoryStream())
            {
                request.InputStream.CopyTo(copy);
                body = copy.ToArray();
            }
            string path = request.Url.AbsolutePath;
            bool pdfChat = path.StartsWith("/v1/sources/") || path.StartsWith("/v1/chats/");
            string authorization = request.Headers["Authorization"] ?? "";
            // Any non-empty key is accepted here: a Bearer token for the language-model paths, and
            // x-api-key for the PDF-chat paths. The real services reject keys they do not know.
            if (pdfChat ? string.IsNullOrEmpty(request.Headers["x-api-key"]) : !authorization.StartsWith("Bearer ") || authorization.Trim() == "Bearer")
            {
                Reply(context, 401, Error("Missing or empty API key."));
                return;
            }
            switch (path)
            {
                case "/v1/chat/completions":
                    ArrayList messages = (ArrayList)Json(body)["messages"];
                    var last = messages.Cast<Dictionary<string, object>>().Last(m => (string)m["role"] == "user");
                    string content = "You said: " + last["content"] + " (" + messages.Count + " messages in this request)";
                    var message = new Dictionary<string, object> { { "role", "assistant" }, { "content", content } };
                    // The reply holds only choices[0].message. The real chat completions response
                    // also carries id, model and usage fields.
                    Reply(context, 200, new Dictionary<string, object> { { "choices", new[] { new Dictionary<string, object> { { "message", message } } } } });
                    break;
                case "/v1/audio/transcriptions":
                case "/v1/audio/translations":
                    // The only recognition model here is English, so a translation is the English
                    // that was recognized.
                    WithUpload(context, body, ".wav", (file, folder) =>
                    {
                        string wav = Path.Combine(folder, "speech.wav");
                        string output, error;
                        if (Run("sox", "\"" + file + "\" -r 16000 -c 1 -b 16 \"" + wav + "\"", out output, out error) != 0)
                        {
                            Reply(context, 400, Error(error.Trim()));
                            return;
                        }
                        Run("pocketsphinx_continuous", "-infile \"" + wav + "\" -logfn /dev/null", out output, out error);
                        string text = string.Join(" ", output.Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries));
                        Reply(context, 200, new Dictionary<string, object> { { "text", text } });
                    });
                    break;
                case "/v1/sources/add-file":
                    WithUpload(context, body, ".pdf", (file, folder) =>
                    {
                        string text, error;
                        if (Run("pdftotext", "\"" + file + "\" -", out text, out error) != 0)
                        {
                            Reply(context, 400, Error(error.Trim()));
                            return;
                        }
                        string id = "src_" + Guid.NewGuid().ToString("N");
                        lock (sources) sources[id] = text;
                        Reply(context, 200, new Dictionary<string, object> { { "sourceId", id } });
                    });
                    break;
                case "/v1/sources/delete":
                    var ids = ((ArrayList)Json(body)["sources"]).Cast<string>().ToList();
                    lock (sources)
                    {
                        string unknown = ids.FirstOrDefault(id => !sources.ContainsKey(id));
                        if (unknown != null)
                        {
                            Reply(context, 404, Error("Source " + unknown + " not found."));
                            return;
                        }
                        ids.ForEach(id => sources.Remove(id));
                    }
                    Reply(context, 200, new Dictionary<string, object>());
                    break;
                case "/v1/chats/message":
                    Dictionary<string, object> chat = Json(body);
                    string document;
                    lock (sources)
                    {
                        if (!sources.TryGetValue((string)chat["sourceId"], out document))
                        {
                            Reply(context, 404, Error("Source " + chat["sourceId"] + " not found."));
                            return;
                        }
                    }
                    var question = ((ArrayList)chat["messages"]).Cast<Dictionary<string, object>>().Last();
                    Reply(context, 200, new Dictionary<string, object> { { "content", Sentences(document, (string)question["content"]) } });
                    break;
                default:
                    Reply(context, 404, Error("Unknown path " + path));
                    break;
            }
        }

        /// <summary>
        /// The sentences of the document that share the most words with the question, or its
        /// first sentences where none shares a word.
        /// </summary>
        static string Sentences(string document, string question)
        {
            Func<string, HashSet<string>> words = s => new HashSet<string>(Regex.Matches(s.ToLowerInvariant(), @"\w+").Cast<Match>().Select(m => m.Value));
            HashSet<string> asked = words(question);
            string[] sentences = Regex.Split(Regex.Replace(document, @"\s+", " ").Trim(), @"(?<=[.!?])\s+");
            int[] shared = sentences.Select(s => words(s).Count(asked.Contains)).ToArray();
            int most = shared.Max();
            return most == 0 ? string.Join(" ", sentences.Take(3)) : string.Join(" ", sentences.Where((s, i) => shared[i] == most));
        }

        /// <summary>
        /// Saves the file part of a multipart/form-data body in a new folder, with the extension of
        /// its filename (the programs that read it go by the extension), hands it to the job and
        /// removes the folder again.
        /// </summary>
        static void WithUpload(HttpListenerContext context, byte[] body, string extension, Action<string, string> job)
        {
            // Latin-1 keeps one character per byte, so the file's bytes come back unchanged.
            Encoding bytes = Encoding.GetEncoding(28591);
            string boundary = "--" + Regex.Match(context.Request.ContentType, "boundary=\"?([^\";]+)").Groups[1].Value;
            string part = bytes.GetString(body).Split(new[] { boundary }, StringSplitOptions.None)
                .First(p => Regex.IsMatch(p, "[; ]name=\"?file\"?[;\r]"));
            string fileName = Regex.Match(part, "filename=\"([^\"]*)\"").Groups[1].Value;
            int start = part.IndexOf("\r\n\r\n") + 4;
            string folder = Path.Combine(Path.GetTempPath(), "standin-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            try
            {
                string file = Path.Combine(folder, "upload" + (Path.GetExtension(fileName) == "" ? extension : Path.GetExtension(fileName)));
                File.WriteAllBytes(file, bytes.GetBytes(part.Substring(start, part.Length - start - 2)));
                job(file, folder);
            }
            finally
            {
                Directory.Delete(folder, true);
            }
        }

        static int Run(string program, string arguments, out string output, out string error)
        {
            var start = new ProcessStartInfo(program, arguments) { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true };
            using (Process process = Process.Start(start))
            {
                var errorText = process.StandardError.ReadToEndAsync();
                output = process.StandardOutput.ReadToEnd();
                process.WaitForExit();
                error = errorText.Result;
                return process.ExitCode;
            }
        }

        Dictionary<string, object> Json(byte[] body)
        {
            return json.Deserialize<Dictionary<string, object>>(Encoding.UTF8.GetString(body));
        }

        static Dictionary<string, object> Error(string message)
        {
            return new Dictionary<string, object> { { "error", new Dictionary<string, object> { { "message", message } } } };
        }

        void Reply(HttpListenerContext context, int status, object reply)
        {
            byte[] data = Encoding.UTF8.GetBytes(json.Serialize(reply));
            context.Response.StatusCode = status;
            context.Response.ContentType = "application/json";
            context.Response.ContentLength64 = data.Length;
            context.Response.OutputStream.Write(data, 0, data.Length);
            context.Response.Close();
        }
    }
}
