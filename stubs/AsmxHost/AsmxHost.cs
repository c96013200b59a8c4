// Stand-in host for the broker's web servers: serves the site's ASP.NET .asmx web services
// (System.Web.Hosting in its own AppDomain) and the files of an update folder, on HttpListener.
// Usage: mono <site>/bin/AsmxHost.exe <prefix> <site> <updateFolder>
using System; using System.Collections.Generic; using System.IO; using System.Net; using System.Web; using System.Web.Hosting;

public class Handler : MarshalByRefObject {
  public override object InitializeLifetimeService() { return null; }
  public byte[] Process(string verb, string path, string query, string[] hdrs, byte[] body, out int status, out string[] respHdrs) {
    var wr = new Worker(verb, path, query, hdrs, body); HttpRuntime.ProcessRequest(wr); wr.Done.WaitOne(30000);
    status = wr.Status; respHdrs = wr.RespHeaders.ToArray(); return wr.Output.ToArray(); } }

public class Worker : HttpWorkerRequest {
  string verb, path, query; byte[] body; Dictionary<string,string> h = new Dictionary<string,string>(StringComparer.OrdinalIgnoreCase);
  public MemoryStream Output = new MemoryStream(); public List<string> RespHeaders = new List<string>(); public int Status = 200;
  public System.Threading.ManualResetEvent Done = new System.Threading.ManualResetEvent(false);
  public Worker(string v, string p, string q, string[] hd, byte[] b) { verb = v; path = p; query = q ?? ""; body = b ?? new byte[0]; for (int i = 0; i + 1 < hd.Length; i += 2) h[hd[i]] = hd[i + 1]; }
  public override string GetUriPath() { return path; }
  public override string GetQueryString() { return query; }
  public override string GetRawUrl() { return query.Length > 0 ? path + "?" + query : path; }
  public override string GetHttpVerbName() { return verb; }
  /// <summary>
  /// Always HTTP/1.1 here, whatever the request used, whereas a web server reports the request's
  /// own version.
  /// </summary>
  public override string GetHttpVersion() { return "HTTP/1.1"; }
  /// <summary>
  /// Always the loopback address, whoever the client is, whereas a web server reports the client's
  /// own address.
  /// </summary>
  public override string GetRemoteAddress() { return "127.0.0.1"; }
  public override int GetRemotePort() { return 0; }
  public override string GetLocalAddress() { return "127.0.0.1"; }
  public override int GetLocalPort() { return int.Parse(Environment.GetEnvironmentVariable("STUB_PORT")); }
  public override string GetServerName() { return "127.0.0.1"; }
  public override string GetAppPath() { return HttpRuntime.AppDomainAppVirtualPath; }
  public override string GetAppPathTranslated() { return HttpRuntime.AppDomainAppPath; }
  public override string GetFilePath() { return path; }
  public override string GetPathInfo() { return ""; }
  public override string GetFilePathTranslated() { return Path.Combine(HttpRuntime.AppDomainAppPath, path.TrimStart('/')); }
  public override string MapPath(string vp) { return Path.Combine(HttpRuntime.AppDomainAppPath, vp.TrimStart('~', '/')); }
  public override string GetKnownRequestHeader(int i) { string v; return h.TryGetValue(GetKnownRequestHeaderName(i), out v) ? v : null; }
  public override string GetUnknownRequestHeader(string n) { string v; return h.TryGetValue(n, out v) ? v : null; }
  public override string[][] GetUnknownRequestHeaders() { var l = new List<string[]>(); foreach (var kv in h) if (GetKnownRequestHeaderIndex(kv.Key) < 0) l.Add(new[] { kv.Key, kv.Value }); return l.ToArray(); }
  public override byte[] GetPreloadedEntityBody() { return body; }
  public override bool IsEntireEntityBodyIsPreloaded() { return true; }
  public override int ReadEntityBody(byte[] b, int s) { return 0; }
  public override void SendStatus(int c, string d) { Status = c; }
  public override void SendKnownResponseHeader(int i, string v) { RespHeaders.Add(GetKnownResponseHeaderName(i)); RespHeaders.Add(v); }
  public override void SendUnknownResponseHeader(string n, string v) { RespHeaders.Add(n); RespHeaders.Add(v); }
  public override void SendResponseFromMemory(byte[] d, int n) { Output.Write(d, 0, n); }
  public override void SendResponseFromFile(string f, long o, long n) { var b = File.ReadAllBytes(f); Output.Write(b, (int)o, (int)n); }
  /// <summary>
  /// Sends nothing, although HttpWorkerRequest expects this overload to add the bytes of the file
  /// behind the handle to the response.
  /// </summary>
  public override void SendResponseFromFile(IntPtr hd, long o, long n) { }
  public override void FlushResponse(bool f) { }
  public override void EndOfRequest() { Done.Set(); } }

public static class Program {
  public static int Main(string[] a) {
    string prefix = a.Length > 0 ? a[0] : "http://127.0.0.1:18081/";
    string root = Path.GetFullPath(a.Length > 1 ? a[1] : ".");
    string updates = Path.GetFullPath(a.Length > 2 ? a[2] : Path.Combine(root, "updates"));
    Environment.SetEnvironmentVariable("STUB_PORT", new Uri(prefix).Port.ToString());
    Environment.SetEnvironmentVariable("STUB_UPDATES", updates);
    Handler hd = (Handler)ApplicationHost.CreateApplicationHost(typeof(Handler), "/", root);
    var l = new HttpListener(); l.Prefixes.Add(prefix); l.Start();
    Console.WriteLine("listening on " + prefix);
    while (true) {
      var ctx = l.GetContext();
      try {
        var rq = ctx.Request; byte[] outb; int st = 200; string[] rh = new string[0];
        if (rq.Url.AbsolutePath.StartsWith("/updates/")) {
          string file = Path.Combine(updates, Path.GetFileName(Uri.UnescapeDataString(rq.Url.AbsolutePath)));
          if (File.Exists(file)) { outb = File.ReadAllBytes(file); ctx.Response.ContentType = "application/octet-stream"; }
          else { st = 404; outb = new byte[0]; }
        } else {
          byte[] body; using (var ms = new MemoryStream()) { rq.InputStream.CopyTo(ms); body = ms.ToArray(); }
          var hl = new List<string>(); foreach (string k in rq.Headers.AllKeys) { hl.Add(k); hl.Add(rq.Headers[k]); }
          var q = rq.Url.Query.StartsWith("?") ? rq.Url.Query.Substring(1) : rq.Url.Query;
          try { outb = hd.Process(rq.HttpMethod, rq.Url.AbsolutePath, q, hl.ToArray(), body, out st, out rh); }
          catch (AppDomainUnloadedException) {
            hd = (Handler)ApplicationHost.CreateApplicationHost(typeof(Handler), "/", root);
            outb = hd.Process(rq.HttpMethod, rq.Url.AbsolutePath, q, hl.ToArray(), body, out st, out rh);
          }
        }
        ctx.Response.StatusCode = st;
        for (int i = 0; i + 1 < rh.Length; i += 2) {
          if (rh[i].Equals("Content-Length", StringComparison.OrdinalIgnoreCase)) continue;
          if (rh[i].Equals("Content-Type", StringComparison.OrdinalIgnoreCase)) ctx.Response.ContentType = rh[i + 1];
          else try { ctx.Response.AddHeader(rh[i], rh[i + 1]); } catch { }
        }
        ctx.Response.ContentLength64 = outb.Length; ctx.Response.OutputStream.Write(outb, 0, outb.Length);
      } catch (Exception ex) { Console.WriteLine(ex); try { ctx.Response.StatusCode = 500; } catch { } }
      try { ctx.Response.Close(); } catch { }
    } } }
