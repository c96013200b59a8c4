// Stand-in for the broker's local-futures web service (/ATrader/RM.asmx): class RMService,
// namespace http://tempuri.org/, the methods FATS and its launcher call.
// State lives in Broker (Broker.cs): the data file, the order book and the feed file.
using System; using System.Diagnostics; using System.IO; using System.Linq; using System.Security.Cryptography; using System.Text; using System.Web; using System.Web.Services;

[WebService(Namespace = "http://tempuri.org/")]
public class RMService : WebService {
  const string D = "~:~";
  static string J(System.Collections.Generic.IEnumerable<string> l) { return string.Join(D, l); }
  static string TF(bool b) { return Broker.TF(b); }
  // This host's address as the request reached it, e.g. http://127.0.0.1:18081.
  internal static string Here() { Uri url = HttpContext.Current.Request.Url; return "http://" + url.Host + ":" + url.Port; }

  // The launcher's update check: the four-part file version of FATS.exe in the update folder,
  // then each file's URL on this host and its size; 0.0.0.0 and no files when there is no FATS.exe.
  [WebMethod]
  public string GetEXEInfo() {
    string dir = Environment.GetEnvironmentVariable("STUB_UPDATES");
    string exe = dir == null ? null : Path.Combine(dir, "FATS.exe");
    if (exe == null || !File.Exists(exe)) return "0.0.0.0";
    var v = FileVersionInfo.GetVersionInfo(exe);
    var sb = new StringBuilder(v.FileMajorPart + "." + v.FileMinorPart + "." + v.FileBuildPart + "." + v.FilePrivatePart);
    foreach (string f in Directory.GetFiles(dir)) {
      sb.Append(D).Append(Here() + "/updates/" + Uri.EscapeDataString(Path.GetFileName(f)));
      sb.Append(D).Append(new FileInfo(f).Length);
    }
    return sb.ToString();
  }

  // FATS's launcher update: version, URL and size of FATS_Launcher.exe in the update folder, or "".
  [WebMethod]
  public string GetLauncherInfo() {
    string dir = Environment.GetEnvironmentVariable("STUB_UPDATES");
    string exe = dir == null ? null : Path.Combine(dir, "FATS_Launcher.exe");
    if (exe == null || !File.Exists(exe)) return "";
    var v = FileVersionInfo.GetVersionInfo(exe);
    return v.FileMajorPart + "." + v.FileMinorPart + "." + v.FileBuildPart + "." + v.FilePrivatePart + D
      + Here() + "/updates/FATS_Launcher.exe" + D + new FileInfo(exe).Length;
  }

  // ---- session and permissions ----
  [WebMethod] public string CheckLogin(string loginAccount, string password, string computerName) { return Login(loginAccount, password, computerName); }
  public static string Login(string loginAccount, string password, string computerName) {
    lock (Broker.L) {
      var u = Broker.User(loginAccount);
      Broker.Log("CheckLogin", loginAccount, computerName, u == null ? "unknown" : u[2] == password ? "ok" : "wrong password");
      if (u == null) return "F" + D + "Unknown login";
      return u[2] == password ? "T" + D + u[3] : "F" + D + "Wrong password";
    }
  }
  [WebMethod] public string ChangePwd(string login, string oldPwd, string newPwd) {
    lock (Broker.L) {
      var u = Broker.User(login);
      if (u == null || u[2] != oldPwd || newPwd == null || newPwd.Length < 5) return "F";
      u[2] = newPwd; return "P";
    }
  }
  // OCO, chart, AO, LF tradable, FF tradable, bulk-cancel count.
  [WebMethod] public string GetPermission(string loginAccount) {
    var f = new[] { "OCO", "CHART", "AO", "LF", "FF" }.Select(x => TF(Broker.Flag(loginAccount, x)));
    return J(f) + D + Broker.At(Broker.User(loginAccount), 4);
  }
  [WebMethod] public string CheckSupervisor(string loginAccount) { return TF(Broker.Flag(loginAccount, "SUPERVISOR")); }
  // The advanced-chart buttons (flag ADVCHART), then "*"-separated entries whose second is the chart's
  // address on this host.
  [WebMethod] public string AllowLFAdvChart(string loginAccount) { return TF(Broker.Flag(loginAccount, "ADVCHART")) + D + "0*" + Here() + "/AdvChart/"; }
  [WebMethod] public string AllowServerStop(string loginAccount) { return TF(Broker.Flag(loginAccount, "STOP")); }
  [WebMethod] public string CalculatedIndexPermission(string loginAccount) { return TF(Broker.Flag(loginAccount, "INDEX")); }
  [WebMethod] public int GetMaxDContract(string loginAccount) { int n; int.TryParse(Broker.At(Broker.User(loginAccount), 5), out n); return n; }
  [WebMethod] public void AddUserInOutLog(string loginAccount, string inOut, string computerName) { Broker.Log("AddUserInOutLog", loginAccount, inOut, computerName); }
  [WebMethod] public void LogOut(string loginAccount) { Broker.Log("LogOut", loginAccount); }
  // The chart page's key: a digest of the login and the day.
  [WebMethod] public string GetEncryptStr(string loginAccount) {
    using (var sha = SHA1.Create())
      return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(loginAccount + DateTime.Today.ToString("yyyyMMdd")))).Replace("-", "");
  }
  [WebMethod] public string GetHeartBeat() { return "T"; }
  [WebMethod] public void WriteErrorLog(string loginAccount, string description, string time, string source) { Broker.Log("WriteErrorLog", loginAccount, time, source, description); }
  // The quote feed stand-in runs on the client's machine.
  [WebMethod] public string GetWDSIP(string name, string programMode) { return "127.0.0.1"; }

  // ---- accounts, contracts and reference data ----
  [WebMethod] public string GetAcct(string loginAccount) {
    return J(Broker.Accounts("ACCOUNT", loginAccount).Select(a => a[1] + a[2] + "T" + D + a[3] + D + a[4]));
  }
  [WebMethod] public string GetDoneOrderInfo(string UserID) {
    return J(Broker.Accounts("ACCOUNT", UserID).Select(a => a[1] + D + a[3] + D + a[5]));
  }
  // Keys by account, or by AE code for users flagged AE; no echo to swallow (all flags F).
  [WebMethod] public string RequestList(string loginAccount) {
    bool ae = Broker.Flag(loginAccount, "AE");
    var keys = Broker.Accounts("ACCOUNT", loginAccount).Select(a => ae ? a[4] : a[1]).Distinct();
    return (ae ? "AE" : "AC") + string.Concat(keys.Select(k => D + k + D + "F"));
  }
  [WebMethod] public string GetDefaultContracts() { return J(Broker.At(Broker.Rows("DEFAULT").FirstOrDefault(), 1).Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries)); }
  [WebMethod] public string GetStockFutureName() { return J(Broker.Rows("STOCKNAME").Select(r => r[1] + D + r[2] + D + r[3] + D + r[4])); }
  [WebMethod] public string GetIndexPreviousClosing() { var r = Broker.Rows("INDEXCLOSE").First(); return r[1] + D + r[2]; }
  [WebMethod] public string GetContractMultiplier() { return J(Broker.Rows("MULTIPLIER").Select(r => r[1] + D + r[2])); }
  [WebMethod] public string GetContracts() { return J(Broker.Rows("CONTRACT").Select(r => r[1] + D + r[2] + D + r[3])); }
  [WebMethod] public string AllowRollOrder() { return TF(Broker.Rows("CONTRACT").Any(r => r[1].IndexOf('/') > 0)); }
  [WebMethod] public string GetMarginTable() { return J(Broker.Rows("CONTRACT").Select(r => r[1] + D + r[4])); }
  // Today's date first, then each contract month's last trading date.
  [WebMethod] public string GetLastTradingDate() {
    DateTime t = DateTime.Today;
    return J(new[] { t.Year + D + t.Month + D + t.Day }.Concat(Broker.Rows("LASTTRADING").Select(r => r[1] + D + r[2] + D + r[3])));
  }
  [WebMethod] public string HalfDayMarket() {
    DateTime t = DateTime.Today;
    return TF(Broker.Rows("HALFDAY").Any(r => r[1] == t.Year.ToString() && r[2] == t.Month.ToString() && r[3] == t.Day.ToString()));
  }
  // Label/value pairs: the first three default contracts and their open interest.
  [WebMethod] public string GetOpenInterest() {
    var names = GetDefaultContracts().Split(new[] { D }, StringSplitOptions.None).Take(3);
    return J(names.Select(n => n + D + Broker.At(Broker.Row("CONTRACT", n), 5)));
  }
  [WebMethod] public string GetAgreement(string lang) { return Broker.Text(Broker.At(Broker.Row("AGREEMENT", lang), 2)); }
  // Bulletins of the language from index count on: text, time.
  [WebMethod] public string GetMessage(int count, string lang) {
    return J(Broker.Rows("BULLETIN").Where(r => r[1] == lang).Skip(count).Select(r => Broker.Text(Broker.At(r, 3)) + D + r[2]));
  }
  [WebMethod] public string GetSystemMsg(long orderNo) { return Broker.Text(Broker.At(Broker.Row("SYSMSG", orderNo.ToString()), 2)); }
  [WebMethod] public string GetTime() { return DateTime.Now.ToString("d MMM yyyy H:mm:ss", System.Globalization.CultureInfo.InvariantCulture); }

  // ---- history: minute candles (completed minutes, stamped with the minute's end) and ticks ----
  static string T(DateTime t) { return t.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture); }
  [WebMethod] public string GetMinHisData(string contract, DateTime todayDate, DateTime endTime, long newTime) {
    lock (Broker.L) {
      DateTime cut = endTime.AddTicks(-(endTime.Ticks % TimeSpan.TicksPerMinute));
      var c = Broker.Ticks(contract, todayDate, endTime).Where(t => t.T < cut).GroupBy(t => t.T.AddTicks(-(t.T.Ticks % TimeSpan.TicksPerMinute)))
        .Select(g => string.Join("~", Broker.N(g.First().P), Broker.N(g.Max(t => t.P)), Broker.N(g.Min(t => t.P)), Broker.N(g.Last().P), g.Sum(t => t.V), T(g.Key.AddMinutes(1))));
      return "0000000000" + string.Join("~", c);
    }
  }
  [WebMethod] public string GetHisData(string contract, string type, DateTime startDate, DateTime endTime, long newTime) {
    lock (Broker.L) return "0000000000" + string.Join("~", Broker.Ticks(contract, startDate, endTime).Select(t => Broker.N(t.P) + "~" + t.V + "~" + T(t.T)));
  }

  // ---- positions and balances (computed from the fills and the last prices) ----
  static decimal Last(string contract) { return Broker.Last(false, contract, Broker.Dec(Broker.At(Broker.Row("CONTRACT", contract), 2))); }
  // All the stand-in's fills are today's, so the day-trade (T) and overall (F) figures agree.
  [WebMethod] public string GetAvgPrice(string account, string kind) {
    lock (Broker.L) return J(Broker.Positions(false, account).Select(p => string.Join(D, p.Contract, p.Bought, p.Sold, p.Net,
      Broker.N(p.AvgBuy), Broker.N(p.AvgSell), Broker.N(p.NetPrice), Broker.N(p.PL(Last(p.Contract))))));
  }
  // cheque, cash transfer, balance, floating P/L, allowance, day-trade factor, margin required.
  [WebMethod] public string GetAllBalance(string account) {
    lock (Broker.L) {
      var a = Broker.Row("ACCOUNT", account);
      if (a == null) return "ERROR";
      decimal fpl = 0, margin = 0;
      foreach (var p in Broker.Positions(false, account)) {
        fpl += p.PL(Last(p.Contract)) * Broker.Dec(Broker.At(Broker.Row("MULTIPLIER", p.Contract.Substring(0, Math.Min(3, p.Contract.Length))), 2));
        margin += Math.Abs(p.Net) * Broker.Dec(Broker.At(Broker.Row("CONTRACT", p.Contract), 4));
      }
      decimal cash = Broker.Dec(a[6]);
      return J(new[] { "0", "0", Broker.N(cash), Broker.N(fpl), Broker.N(cash + fpl - margin), "1", Broker.N(margin) });
    }
  }

  // ---- orders ----
  static bool MayTrade(string login, string password, string account) {
    var u = Broker.User(login);
    var a = Broker.Account("ACCOUNT", login, account);
    return u != null && u[2] == password && a != null && a[2] == "A";
  }
  static long Input(string accountCode, string contract, int buy, decimal price, long quantity, string AECode, string inputBy, string password, int orderType, string uniqueKey, bool stop) {
    lock (Broker.L) {
      if (!MayTrade(inputBy, password, accountCode) || quantity <= 0) return 0;
      var old = Broker.Orders.FirstOrDefault(o => !string.IsNullOrEmpty(uniqueKey) && o.UniqueKey == uniqueKey && o.InputBy == inputBy);
      if (old != null) return old.No;
      var n = Broker.NewOrd(false, accountCode, contract, buy, price, (int)quantity, AECode, inputBy, orderType);
      n.UniqueKey = uniqueKey;
      if (stop) Broker.Stops.Add(new Stop { Order = n }); else Broker.Place(n);
      return n.No;
    }
  }
  [WebMethod] public long InputOrder(string accountCode, string contract, string contractMonth, string contractYear, string contractCode, int buy, decimal price, long quantity,
      string AECode, int dealer, string inputBy, int buySell, string password, int orderType, string uniqueKey, string inputSource) {
    return Input(accountCode, contract, buy, price, quantity, AECode, inputBy, password, orderType, uniqueKey, false);
  }
  [WebMethod] public long ReInputOrder(string accountCode, string contract, string contractMonth, string contractYear, string contractCode, int buy, decimal price, long quantity,
      string AECode, int dealer, string inputBy, int buySell, string password, int orderType, string uniqueKey, string inputSource) {
    return Input(accountCode, contract, buy, price, quantity, AECode, inputBy, password, orderType, uniqueKey, false);
  }
  // Withdraws quantity from the order's remainder; the WDOG's number, or 0.
  [WebMethod] public int ReduceOrder(int orderNo, int quantity, string loginAccount) {
    lock (Broker.L) {
      var o = Broker.Orders.FirstOrDefault(x => !x.FF && x.No == orderNo && x.Ref == x.No);
      if (o == null || Broker.Account("ACCOUNT", loginAccount, o.Acct) == null) return 0;
      var e = Broker.Withdraw(o, quantity, loginAccount);
      return e == null ? 0 : e.No;
    }
  }
  // A server stop: stored until MonitorStopOrder gives its condition.
  [WebMethod] public long InputStopOrder(string accountCode, string contract, string contractMonth, string contractYear, string contractCode, int buy, decimal price, long quantity,
      string AECode, int dealer, string inputBy, int buySell, string password, int orderType, string uniqueKey, string inputSource) {
    return Input(accountCode, contract, buy, price, quantity, AECode, inputBy, password, orderType, uniqueKey, true);
  }
  [WebMethod] public string MonitorStopOrder(long orderNo, string accountCode, string conditionContract, double conditionLimitPrice, string condition, string priceType,
      string orderContract, double orderPrice, int orderQuantity, int orderBuySell, string loginAccount) {
    lock (Broker.L) {
      var s = Broker.Stops.FirstOrDefault(x => x.Order.No == orderNo && x.Order.Acct == (accountCode ?? "").ToUpper() && (x.Status == "SN" || x.Status == "SO"));
      if (s == null || priceType == null) return "F";
      s.CondContract = conditionContract.ToUpper(); s.CondPrice = (decimal)conditionLimitPrice; s.Cond = condition; s.PriceType = priceType; s.Status = "SO";
      s.Order.Contract = orderContract.ToUpper(); s.Order.Price = (decimal)orderPrice; s.Order.Qty = orderQuantity; s.Order.Buy = orderBuySell;
      Broker.StopChanged(s);
      return "T";
    }
  }
  [WebMethod] public string RecoverStopOrders(string accountList) {
    lock (Broker.L) {
      var accts = (accountList ?? "").ToUpper().Split(new[] { "','" }, StringSplitOptions.None);
      return J(Broker.Stops.Where(s => s.Status != "SN" && (accountList == "Supervisor" || accts.Contains(s.Order.Acct))).Select(s => string.Join(D,
        s.Order.No, s.Order.Acct, s.CondContract, Broker.N(s.CondPrice), s.Cond, s.PriceType, s.Status, s.Order.Contract, Broker.N(s.Order.Price), s.Order.Qty, s.Order.Buy, s.Order.InputBy)));
    }
  }
  [WebMethod] public string WithdrawMonitorStopOrder(double orderNo, string account, string conditionContract, string loginAccount) {
    lock (Broker.L) {
      var s = Broker.Stops.FirstOrDefault(x => x.Order.No == (int)orderNo && x.Status == "SO" && Broker.Account("ACCOUNT", loginAccount, x.Order.Acct) != null);
      if (s == null) return "F";
      s.Status = "SC"; Broker.StopChanged(s);
      return "T";
    }
  }
  [WebMethod] public void AddStopLimitLog(string loginAccount, string action, string condContract, string condType, string compare, double condPrice, string account,
      string orderContract, double orderPrice, int orderQty, string side, short responseTime, string mode) {
    Broker.Log("AddStopLimitLog", loginAccount, action, condContract, condType, compare, condPrice, account, orderContract, orderPrice, orderQty, side, responseTime, mode);
  }
  // Every order and event of the account in its present state (done orders as DNNO/WDNO, which
  // the client leaves out, as it does after their last feed message).
  [WebMethod] public string RecoverOrders(string accountCode) {
    lock (Broker.L) return J(Broker.Orders.Where(o => !o.FF && o.Acct == (accountCode ?? "").ToUpper()).Select(o => Broker.LFMsg(o, D)));
  }
}

// The guidance page (/ats/fatsip.asp): line 1 the LF web-service URL, line 2 the program mode,
// line 3 the disabled logins (joined by ~:~), line 4 the FF web-service URL, all on this host.
public class GuidanceHandler : IHttpHandler {
  public bool IsReusable { get { return true; } }
  public void ProcessRequest(HttpContext context) {
    string host = RMService.Here();
    string disabled = string.Join("~:~", Broker.Rows("USER").Where(u => (" " + Broker.At(u, 6) + " ").Contains(" DISABLED ")).Select(u => u[1]));
    context.Response.ContentType = "text/plain";
    context.Response.Write(host + "/ATrader/RM.asmx\r\nI\r\n" + disabled + "\r\n" + host + "/ATrader/RMFF.asmx\r\n");
  }
}
