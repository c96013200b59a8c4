// Stand-in for the broker's foreign-futures web service (/ATrader/RMFF.asmx): the methods FATS
// calls on RM_FF.RMService; its WSDL names the service RMService, as the proxy is.
// State lives in Broker (Broker.cs); FF order messages go to FFADVNET, FF quotes come from
// PATSFeeder/SIMEXFeeder lines ([MARKET]CODER).
using System; using System.Linq; using System.Web.Services;

[WebService(Namespace = "http://tempuri.org/", Name = "RMService")]
public class RMFFService : WebService {
  const string D = "~:~";
  static string J(System.Collections.Generic.IEnumerable<string> l) { return string.Join(D, l); }

  [WebMethod] public string CheckLogin(string loginAccount, string password, string computerName) { return RMService.Login(loginAccount, password, computerName); }
  [WebMethod] public string FFGetHeartBeat() { return "T"; }
  // code, name, AE code, account type + order flag (T when the account has FF orders).
  [WebMethod] public string FFGetAcct(string loginAccountFF, int userType) {
    lock (Broker.L) return J(Broker.Accounts("FFACCOUNT", loginAccountFF).Select(a => a[1] + D + a[3] + D + a[4] + D + a[2] + (Broker.Orders.Any(o => o.FF && o.Acct == a[1]) ? "T" : "F")));
  }
  [WebMethod] public string FFGetDoneOrderInfo(string loginAccountFF, int userType) {
    return J(Broker.Accounts("FFACCOUNT", loginAccountFF).Select(a => a[1] + D + a[3] + D + a[5]));
  }
  [WebMethod] public string FFRequestList(string loginAccountFF, int userType) {
    bool ae = Broker.Flag(loginAccountFF, "AE");
    var keys = Broker.Accounts("FFACCOUNT", loginAccountFF).Select(a => ae ? a[4] : a[1]).Distinct();
    return (ae ? "AE" : "AC") + string.Concat(keys.Select(k => D + k + D + "F"));
  }
  [WebMethod] public string FFGetTradableContract() { return J(Broker.Rows("FFCONTRACT").Select(r => r[2])); }
  [WebMethod] public string FFGetDefaultContract() {
    var l = Broker.Rows("FFCONTRACT").Where(r => r[8] == "T").Select(r => "[" + r[1] + "]" + r[2] + "R").ToList();
    return l.Count == 0 ? "0" : J(l);
  }
  [WebMethod] public string FFGetSpread() { return J(Broker.Rows("FFCONTRACT").Select(r => r[2] + D + r[3])); }
  // One record per contract root: root, Chinese name, English name, link id.
  [WebMethod] public string FFGetContractInfo(int infoType) {
    return J(Broker.Rows("FFCONTRACT").GroupBy(r => Broker.FFRoot(r[2])).Select(g => g.Key + D + g.First()[9] + D + g.First()[10] + D + Broker.At(g.First(), 11)));
  }
  static decimal Mult(string code) { return Broker.Dec(Broker.At(Broker.FFContract(code), 4)); }
  static decimal PL(Broker.Pos p) { return p.PL(Broker.Last(true, p.Contract, p.NetPrice)) * Mult(p.Contract); }
  // market, root, year, month, bought, sold, net, avg buy, avg sell, net price, P/L (in the contract's currency).
  [WebMethod] public string FFGetOpenPosition(string accountCodeFF, int openOnly) {
    lock (Broker.L) return J(Broker.Positions(true, accountCodeFF).Where(p => openOnly != 1 || p.Net != 0).Select(p => string.Join(D,
      Broker.At(Broker.FFContract(p.Contract), 1), Broker.FFRoot(p.Contract), Broker.YearOf(p.Contract), Broker.FFMonthCode(p.Contract) + 1,
      p.Bought, p.Sold, p.Net, Broker.N(p.AvgBuy), Broker.N(p.AvgSell), Broker.N(p.NetPrice), Broker.N(PL(p)))));
  }
  // Per currency: account, currency, balance c/f, unrealized P/L, equity, initial and maintenance margin, excess.
  [WebMethod] public string FFGetEquity(string accountCodeFF) {
    lock (Broker.L) {
      var a = Broker.Row("FFACCOUNT", accountCodeFF);
      if (a == null) return "";
      var pos = Broker.Positions(true, accountCodeFF);
      var curs = new[] { a[6] }.Concat(pos.Select(p => Broker.At(Broker.FFContract(p.Contract), 5))).Distinct();
      return J(curs.Select(cur => {
        var ps = pos.Where(p => Broker.At(Broker.FFContract(p.Contract), 5) == cur).ToList();
        decimal bal = cur == a[6] ? Broker.Dec(a[7]) : 0, upl = ps.Sum(p => PL(p));
        decimal im = ps.Sum(p => Math.Abs(p.Net) * Broker.Dec(Broker.At(Broker.FFContract(p.Contract), 6)));
        decimal mm = ps.Sum(p => Math.Abs(p.Net) * Broker.Dec(Broker.At(Broker.FFContract(p.Contract), 7)));
        return string.Join(D, a[1], cur, Broker.N(bal), Broker.N(upl), Broker.N(bal + upl), Broker.N(im), Broker.N(mm), Broker.N(bal + upl - im));
      }));
    }
  }
  // Places the order (FF message OP) and returns its number; 0 when the login may not trade the account or the contract is unknown.
  [WebMethod] public int FFInputOrder(string accountCodeFF, string code, string year, int orderType, int buy, double price, double stopPrice, long quantity,
      int flag, string AECode, int dealer, string loginAccountFF) {
    lock (Broker.L) {
      var a = Broker.Account("FFACCOUNT", loginAccountFF, accountCodeFF);
      if (a == null || Broker.FFContract(code) == null || quantity <= 0) return 0;
      var o = Broker.NewOrd(true, accountCodeFF, code, buy, (decimal)price, (int)quantity, AECode, loginAccountFF, orderType);
      o.Year = year;
      Broker.Place(o);
      return o.No;
    }
  }
  // Withdraws the order's remainder (PW, then a WD event); the WD's number, or -1.
  [WebMethod] public int FFWithdrawOrder(string loginAccountFF, int orderNo) {
    lock (Broker.L) {
      var o = Broker.Orders.FirstOrDefault(x => x.FF && x.No == orderNo && x.Ref == x.No);
      if (o == null || Broker.Account("FFACCOUNT", loginAccountFF, o.Acct) == null) return -1;
      var e = Broker.Withdraw(o, o.Qty - o.Done, loginAccountFF);
      return e == null ? -1 : e.No;
    }
  }
  [WebMethod] public string FFAllOrder(string accountCodeFF) {
    lock (Broker.L) return J(Broker.Orders.Where(o => o.FF && o.Acct == (accountCodeFF ?? "").ToUpper()).Select(o => Broker.FFMsg(o, true)));
  }
}
