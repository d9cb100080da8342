''' <summary>
''' The voucher-entry DAL that every DAL_MiscTrans* class creates; none of them calls a member of it yet.
''' </summary>
Public Class clsDAL_VoucherEntry
End Class
