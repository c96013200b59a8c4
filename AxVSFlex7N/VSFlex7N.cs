// Stands in for the enumerations of the VSFlexGrid 7 ActiveX type library (namespace VSFlex7N) that the
// FATS forms name. flexRDNone must stay 0: the forms also assign Boolean False/True to Redraw.
namespace VSFlex7N {
    public enum RedrawSettings { flexRDNone = 0, flexRDDirect = 1 }
    public enum CellPropertySettings { flexcpBackColor = 6, flexcpForeColor = 7, flexcpFontBold = 13 }
    public enum DataTypeSettings { flexDTEmpty = 0, flexDTStringC = 30 }
    public enum SortSettings { flexSortNone = 0, flexSortNumericDescending = 4 }
    public enum MergeSettings { flexMergeNever = 0, flexMergeFree = 1, flexMergeFixedOnly = 5 }
    public enum AllowUserResizeSettings { flexResizeNone = 0, flexResizeColumns = 1 }
}
