// Stand-in for Chilkat's Upload component (a commercial library no registry serves): only the members
// frmUpload calls. It really sends the parameters and the file as a multipart HTTP POST to
// http://Hostname/Path (Hostname may be host:port) and keeps the reply body.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;

namespace Chilkat
{
    public class AbortCheckEventArgs : EventArgs
    {
        public bool Abort { get; set; }
    }

    public class PercentDoneEventArgs : EventArgs
    {
        public PercentDoneEventArgs(int percent) { PercentDone = percent; }
        public int PercentDone { get; }
    }

    public class Upload
    {
        readonly List<KeyValuePair<string, string>> parameters = new List<KeyValuePair<string, string>>();
        readonly List<KeyValuePair<string, string>> files = new List<KeyValuePair<string, string>>();

        public bool EnableEvents { get; set; }
        public int HeartbeatMs { get; set; }
        public string Hostname { get; set; }
        public string Path { get; set; }
        public string LastErrorText { get; private set; } = "";
        public byte[] ResponseBody { get; private set; } = new byte[0];

        public event EventHandler<AbortCheckEventArgs> OnAbortCheck;
        public event EventHandler<PercentDoneEventArgs> OnPercentDone;

        public void AddParam(string name, string value) { parameters.Add(new KeyValuePair<string, string>(name, value)); }

        public void AddFileReference(string name, string localPath) { files.Add(new KeyValuePair<string, string>(name, localPath)); }

        public bool BlockingUpload()
        {
            string boundary = "----------" + Guid.NewGuid().ToString("N");
            var body = new MemoryStream();
            Action<string> write = s => { var b = Encoding.UTF8.GetBytes(s); body.Write(b, 0, b.Length); };
            foreach (var p in parameters)
                write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + p.Key + "\"\r\n\r\n" + p.Value + "\r\n");
            try
            {
                foreach (var f in files)
                {
                    write("--" + boundary + "\r\nContent-Disposition: form-data; name=\"" + f.Key + "\"; filename=\"" +
                          System.IO.Path.GetFileName(f.Value) + "\"\r\nContent-Type: application/octet-stream\r\n\r\n");
                    var data = File.ReadAllBytes(f.Value);
                    body.Write(data, 0, data.Length);
                    write("\r\n");
                }
            }
            catch (Exception ex) { LastErrorText = ex.Message; return false; }
            write("--" + boundary + "--\r\n");

            int percent = 0;
            Exception error = null;
            byte[] reply = null;
            var worker = new Thread(() =>
            {
                try
                {
                    var request = (HttpWebRequest)WebRequest.Create("http://" + Hostname + "/" + (Path ?? "").TrimStart('/'));
                    request.Method = "POST";
                    request.ContentType = "multipart/form-data; boundary=" + boundary;
                    var all = body.ToArray();
                    request.ContentLength = all.Length;
                    using (var stream = request.GetRequestStream())
                        for (int done = 0; done < all.Length; done += 4096)
                        {
                            stream.Write(all, done, Math.Min(4096, all.Length - done));
                            percent = (int)(100L * Math.Min(done + 4096, all.Length) / all.Length);
                        }
                    using (var response = request.GetResponse())
                    using (var stream = response.GetResponseStream())
                    using (var copy = new MemoryStream())
                    {
                        stream.CopyTo(copy);
                        reply = copy.ToArray();
                    }
                }
                catch (Exception ex) { error = ex; }
            }) { IsBackground = true };
            worker.Start();

            int shown = -1;
            while (!worker.Join(Math.Max(HeartbeatMs, 1)))
            {
                if (!EnableEvents) continue;
                if (percent != shown) { shown = percent; OnPercentDone?.Invoke(this, new PercentDoneEventArgs(percent)); }
                var check = new AbortCheckEventArgs();
                OnAbortCheck?.Invoke(this, check);
                if (check.Abort) { LastErrorText = "Aborted by application"; return false; }
            }
            if (error != null) { LastErrorText = error.Message; return false; }
            if (EnableEvents && shown != 100) OnPercentDone?.Invoke(this, new PercentDoneEventArgs(100));
            ResponseBody = reply;
            return true;
        }
    }
}
