// Stand-in for the broker's back office behind the LF and FF web services: the data file (users,
// accounts, contracts, reference data), the order book, fills from the quote lines of the feed file,
// and the order messages appended to that file (env SLCSTUB_FEED; lines service<TAB>key<TAB>fid<TAB>value).
using System; using System.Collections.Generic; using System.Globalization; using System.IO; using System.Linq; using System.Text; using System.Threading;

// One order or one event of an order (a fill DN or a withdrawal WD: Ref = the parent's number).
public class Ord {
  public int No, Ref, Buy, Qty, Done, Filled, OrderType; public decimal Price, ExecPrice;
  public string Acct, Contract, AE, InputBy, WdBy = "", St1, St2 = "", Year, UniqueKey;
  public DateTime Time, ExecTime, WdTime; public bool FF;
  public bool Live { get { return Ref == No && Done < Qty; } }
}

// A server stop order: placed as an order (with its own number) when its condition is met.
public class Stop {
  public Ord Order; public string Status = "SN", CondContract, Cond, PriceType; public decimal CondPrice;
}

public class Tick { public DateTime T; public decimal P; public long V; }

public static class Broker {
  public const string D = "~:~";
  public static readonly object L = new object();
  static readonly CultureInfo IC = CultureInfo.InvariantCulture;
  static List<string[]> data = new List<string[]>();
  public static List<Ord> Orders = new List<Ord>();
  public static List<Stop> Stops = new List<Stop>();
  static Dictionary<string, decimal> quotes = new Dictionary<string, decimal>();   // "L:HSIZ6:A" -> price
  static Dictionary<string, List<Tick>> ticks = new Dictionary<string, List<Tick>>();
  static Dictionary<string, long> volumes = new Dictionary<string, long>();
  static int next = 1001;
  static string feed = Environment.GetEnvironmentVariable("SLCSTUB_FEED");
  static long feedPos;
  static readonly object logLock = new object();

  static Broker() {
    string path = Environment.GetEnvironmentVariable("STUB_DATA");
    if (string.IsNullOrEmpty(path)) path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "data.txt");
    foreach (string raw in File.ReadAllLines(path, Encoding.UTF8)) {
      string line = raw.TrimEnd('\r');
      if (line.Trim().Length == 0 || line.StartsWith("#")) continue;
      string kind = line.Substring(0, Math.Max(0, line.IndexOf('|')));
      int max = kind == "AGREEMENT" || kind == "SYSMSG" ? 3 : kind == "BULLETIN" ? 4 : int.MaxValue;
      data.Add(line.Split(new[] { '|' }, max).Select(s => s.Trim()).ToArray());
    }
    if (!string.IsNullOrEmpty(feed)) {
      ReadFeed(true);
      new Thread(() => { while (true) { Thread.Sleep(100); try { ReadFeed(false); } catch (Exception ex) { Log("feed", ex.Message); } } }) { IsBackground = true }.Start();
    }
  }

  // ---- data file ----
  public static IEnumerable<string[]> Rows(string kind) { return data.Where(r => r[0] == kind); }
  public static string[] Row(string kind, string key) { return Rows(kind).FirstOrDefault(r => r.Length > 1 && r[1].Equals(key ?? "", StringComparison.OrdinalIgnoreCase)); }
  public static string[] User(string login) { return Row("USER", login); }
  public static string At(string[] r, int i) { return r != null && i < r.Length ? r[i] : ""; }
  public static bool Flag(string login, string flag) { return (" " + At(User(login), 6) + " ").Contains(" " + flag + " "); }
  public static string TF(bool b) { return b ? "T" : "F"; }
  // The login's accounts (ACCOUNT or FFACCOUNT rows); "*" in the logins column means every login.
  public static List<string[]> Accounts(string kind, string login) {
    int c = kind == "ACCOUNT" ? 7 : 8;
    return Rows(kind).Where(r => At(r, c).Split(' ').Any(x => x == "*" || x.Equals(login ?? "", StringComparison.OrdinalIgnoreCase))).ToList();
  }
  public static string[] Account(string kind, string login, string code) {
    return Accounts(kind, login).FirstOrDefault(r => r[1].Equals(code ?? "", StringComparison.OrdinalIgnoreCase));
  }
  public static string Text(string s) { return s.Replace("\\n", "\n"); }

  // ---- formats ----
  public static string N(decimal d) { return d.ToString("0.####", IC); }
  static string LT(DateTime t) { return t == default(DateTime) ? "" : t.ToString("MM/dd/yyyy  hh:mm:ss tt", IC); }
  static string FT(DateTime t) { return t == default(DateTime) ? "" : t.ToString("MMM d yyyy  h:mmtt", IC); }

  // LF order message, with sep "|" for the feed and "~:~" for RecoverOrders.
  public static string LFMsg(Ord o, string sep) {
    return string.Join(sep, new object[] { o.No, o.Acct, o.Contract, LT(o.Time), o.Buy, N(o.Price), o.Qty, o.Done, LT(o.ExecTime),
      o.St1, o.AE, o.Ref, N(o.ExecPrice), o.St2, o.InputBy, o.WdBy, o.OrderType, "" });
  }
  // FF order message for the feed, or FFAllOrder's record when all = true.
  public static string FFMsg(Ord o, bool all) {
    var c = FFContract(o.Contract);
    string month = (FFMonthCode(o.Contract) + 1).ToString(), name = At(c, 10), root = FFRoot(o.Contract);
    object[] f = { o.No, o.Ref == o.No ? 0 : o.Ref, name, root, month, o.Year, o.Contract, o.St1, o.Buy, o.Qty, o.Ref == o.No ? o.Filled : 0,
      N(o.Price), N(o.ExecPrice), o.OrderType, FT(o.ExecTime), FT(o.WdTime), FT(o.Time), "", o.Acct, o.InputBy, o.WdBy, o.AE };
    if (all) f = new[] { f[0], f[1], f[18], f[2], f[3], f[4], f[5], f[6], f[7], f[8], f[9], f[10], f[11], f[12], f[13], f[14], f[15], f[16], f[17], f[19], f[20], f[21] };
    return string.Join(all ? D : "|", f);
  }

  // ---- FF contracts: code ESZ6 (SIMEX CNZ06), root = code less 2 chars (SIMEX 3) ----
  public static string[] FFContract(string code) { return Rows("FFCONTRACT").FirstOrDefault(r => r[2].Equals(code ?? "", StringComparison.OrdinalIgnoreCase)); }
  public static string FFRoot(string code) { var c = FFContract(code); int n = c != null && c[1] == "SIMEX" ? 3 : 2; return code.Length > n ? code.Substring(0, code.Length - n) : code; }
  public static int FFMonthCode(string code) { return "FGHJKMNQUVXZ".IndexOf(code[FFRoot(code).Length]); }
  public static int YearOf(string code) {
    int y = DateTime.Now.Year - DateTime.Now.Year % 10 + (code[code.Length - 1] - '0');
    return Math.Abs(DateTime.Now.Year - y) < 5 ? y : y + 10;
  }

  // ---- feed file ----
  static void Feed(string svc, string key, string value) {
    if (string.IsNullOrEmpty(feed)) return;
    byte[] b = Encoding.UTF8.GetBytes(svc + "\t" + key + "\t1\t" + value + "\n");
    using (var fs = new FileStream(feed, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)) fs.Write(b, 0, b.Length);
  }
  // Pushes an order message to every request key that sees its account: the account code, and
  // the AE code when some user's request list is by AE (RequestList).
  public static void Push(Ord o) {
    string svc = o.FF ? "FFADVNET" : "FUTADVNET", msg = o.FF ? FFMsg(o, false) : LFMsg(o, "|");
    Feed(svc, o.Acct, msg);
    if (Rows("USER").Any(u => (" " + At(u, 6) + " ").Contains(" AE ")) && o.AE != o.Acct) Feed(svc, o.AE, msg);
  }

  static void ReadFeed(bool replay) {
    if (!File.Exists(feed)) return;
    byte[] buf;
    using (var fs = new FileStream(feed, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)) {
      if (fs.Length < feedPos) feedPos = 0;
      fs.Seek(feedPos, SeekOrigin.Begin);
      buf = new byte[fs.Length - feedPos]; int n = 0, r;
      while (n < buf.Length && (r = fs.Read(buf, n, buf.Length - n)) > 0) n += r;
    }
    int end = Array.LastIndexOf(buf, (byte)'\n');
    if (end < 0) return;
    feedPos += end + 1;
    lock (L) foreach (string line in Encoding.UTF8.GetString(buf, 0, end).Split('\n')) {
      string[] f = line.TrimEnd('\r').Split(new[] { '\t' }, 4);
      if (f.Length == 4) Quote(f[0], f[1], f[2], f[3], replay);
    }
  }

  // A quote line: HKFEFeed fid 18 bid, 23 ask, 11 last, 16 volume; PATSFeeder/SIMEXFeeder
  // ([MKT]CODER) fid 5 bid, 6 ask, 9 last. Order lines only move the order numbering on.
  static void Quote(string svc, string key, string fid, string val, bool replay) {
    int no; decimal p;
    if (svc == "FUTADVNET" || svc == "FFADVNET") { if (int.TryParse(val.Split('|')[0], out no) && no >= next) next = no + 1; return; }
    bool ff = svc == "PATSFeeder" || svc == "SIMEXFeeder";
    if (!ff && svc != "HKFEFeed" || !decimal.TryParse(val, NumberStyles.Float, IC, out p)) return;
    string q = ff ? (fid == "5" ? "B" : fid == "6" ? "A" : fid == "9" ? "L" : null) : (fid == "18" ? "B" : fid == "23" ? "A" : fid == "11" ? "L" : fid == "16" ? "V" : null);
    if (q == null) return;
    if (ff) { int i = key.IndexOf(']'); key = key.Substring(i + 1, Math.Max(0, key.Length - i - 2)); }
    string k = (ff ? "F:" : "L:") + key;
    if (q == "V") {   // cumulative volume: the rise goes to the contract's latest tick
      long v = (long)p, old; List<Tick> tl;
      if (!replay && volumes.TryGetValue(key, out old) && v > old && ticks.TryGetValue(key, out tl) && tl.Count > 0) tl[tl.Count - 1].V += v - old;
      volumes[key] = v; return;
    }
    quotes[k + ":" + q] = p;
    if (replay) return;
    if (!ff && q == "L") { if (!ticks.ContainsKey(key)) ticks[key] = new List<Tick>(); ticks[key].Add(new Tick { T = DateTime.Now, P = p }); }
    foreach (var o in Orders.Where(o => o.FF == ff && o.Live && o.Contract == key && (o.Buy == 1 ? q == "A" && p <= o.Price : q == "B" && p >= o.Price)).ToList())
      Fill(o, p);
    foreach (var s in Stops.Where(s => !ff && s.Status == "SO" && s.CondContract == key && s.PriceType == q && (s.Cond == "<" ? p <= s.CondPrice : p >= s.CondPrice)).ToList()) {
      s.Status = "ST"; StopChanged(s); Place(s.Order);
    }
  }
  public static decimal Last(bool ff, string contract, decimal dflt) {
    decimal p; return quotes.TryGetValue((ff ? "F:" : "L:") + contract + ":L", out p) ? p : dflt;
  }

  // ---- orders engine ----
  public static Ord NewOrd(bool ff, string acct, string contract, int buy, decimal price, int qty, string ae, string inputBy, int orderType) {
    var o = new Ord { FF = ff, Acct = acct.ToUpper(), Contract = contract.ToUpper(), Buy = buy, Price = price, Qty = qty, AE = ae, InputBy = inputBy, OrderType = orderType, Time = DateTime.Now };
    o.No = o.Ref = next++;
    return o;
  }
  // Accepts an order: LF OPNO then OSOG (sent to market); FF OP.
  public static void Place(Ord o) {
    o.Time = DateTime.Now; Orders.Add(o);
    if (o.FF) { o.St1 = "OP"; Push(o); return; }
    o.St1 = "OP"; o.St2 = "NO"; Push(o);
    o.St1 = "OS"; o.St2 = "OG"; Push(o);
  }
  static Ord Event(Ord o, string st, int qty) {
    var e = new Ord { FF = o.FF, Acct = o.Acct, Contract = o.Contract, Buy = o.Buy, Price = o.Price, Qty = qty, Done = qty, AE = o.AE, InputBy = o.InputBy,
      OrderType = o.OrderType, Time = o.Time, ExecTime = DateTime.Now, St1 = st, St2 = "OG", Year = o.Year, No = next++, Ref = o.No };
    Orders.Add(e); return e;
  }
  // Fills the whole remaining quantity at the quote: a DN(OG) event; the parent's state follows.
  static void Fill(Ord o, decimal price) {
    int qty = o.Qty - o.Done;
    var e = Event(o, "DN", qty); e.ExecPrice = price;
    o.Done += qty; o.Filled += qty; o.ExecTime = e.ExecTime; o.ExecPrice = price;
    if (o.FF) { o.St1 = "DN"; } else { o.St1 = "DN"; o.St2 = "NO"; }
    Push(e);
  }
  // Withdraws up to qty of the remaining quantity: LF WD(OG) event; FF PW on the order, then a WD event.
  public static Ord Withdraw(Ord o, int qty, string by) {
    qty = Math.Min(qty, o.Qty - o.Done);
    if (qty <= 0) return null;
    o.WdBy = by; o.WdTime = DateTime.Now;
    if (o.FF) { o.St1 = "PW"; Push(o); }
    var e = Event(o, "WD", qty); e.WdBy = by; e.WdTime = o.WdTime;
    o.Done += qty;
    if (o.FF) o.St1 = o.Done < o.Qty ? "OR" : o.Filled > 0 ? "WP" : "WD";
    else if (o.Done >= o.Qty) { o.St1 = "WD"; o.St2 = "NO"; }
    Push(e);
    return e;
  }
  public static void StopChanged(Stop s) {
    var o = s.Order;
    Push(new Ord { No = o.No, Ref = o.No, Acct = o.Acct, Contract = o.Contract, Buy = o.Buy, Price = o.Price, Qty = o.Qty, AE = o.AE,
      InputBy = o.InputBy, OrderType = o.OrderType, Time = DateTime.Now, St1 = "SO", St2 = "NO" });
  }

  // ---- positions: fills per contract in first-fill order ----
  public class Pos { public string Contract; public long Bought, Sold; public decimal BuyValue, SellValue;
    public long Net { get { return Bought - Sold; } }
    public decimal AvgBuy { get { return Bought == 0 ? 0 : BuyValue / Bought; } }
    public decimal AvgSell { get { return Sold == 0 ? 0 : SellValue / Sold; } }
    public decimal NetPrice { get { return Net == 0 ? 0 : (BuyValue - SellValue) / Net; } }
    public decimal PL(decimal last) { return SellValue - BuyValue + Net * last; } }   // in price points
  public static List<Pos> Positions(bool ff, string acct) {
    var l = new List<Pos>();
    foreach (var e in Orders.Where(e => e.FF == ff && e.St1 == "DN" && e.Ref != e.No && e.Acct.Equals(acct ?? "", StringComparison.OrdinalIgnoreCase))) {
      var p = l.FirstOrDefault(x => x.Contract == e.Contract);
      if (p == null) l.Add(p = new Pos { Contract = e.Contract });
      if (e.Buy == 1) { p.Bought += e.Qty; p.BuyValue += e.Qty * e.ExecPrice; } else { p.Sold += e.Qty; p.SellValue += e.Qty * e.ExecPrice; }
    }
    return l;
  }
  public static decimal Dec(string s) { decimal d; return decimal.TryParse(s, NumberStyles.Float, IC, out d) ? d : 0; }

  // ---- history: ticks of HKFEFeed last prices seen since the host started ----
  public static List<Tick> Ticks(string contract, DateTime from, DateTime to) {
    List<Tick> l; return ticks.TryGetValue(contract ?? "", out l) ? l.Where(t => t.T >= from && t.T <= to).ToList() : new List<Tick>();
  }

  public static void Log(string what, params object[] args) {
    string path = Environment.GetEnvironmentVariable("STUB_LOG");
    if (string.IsNullOrEmpty(path)) path = Path.Combine(Path.GetTempPath(), "fats-stub-services.log");
    lock (logLock) File.AppendAllText(path, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", IC) + "\t" + what + "\t" + string.Join("\t", args) + "\n");
  }
}
