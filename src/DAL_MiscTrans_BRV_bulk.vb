' Declares private state and helper objects for this class, which has no methods or properties of
' its own. Every field initialized with New is constructed each time an instance is created, so
' creating one also constructs the helper objects and a clsDAL_VoucherEntry. DSObj stays Nothing
' while dsOM starts as an empty DataSet.
Imports WELNONO.WELNONOGEN
Imports TTDataAccess.FRW
Imports System.Data.SqlClient
Imports WELNONOFRW.FRW
Imports WELNONOFRW.FRW.TTUnAuthorized
Imports WELNONOFRW.FRW.CBS_Config
Imports WELNONO.BRValidation
Imports WelnoNo.FAS


Public Class DAL_MiscTrans_BRV_bulk

#Region " Local Variables & declaratioj"
    Private DSObj As DataSet
    Private dsOM As New DataSet
    Private strLang As String = "en-US"
    Private p_Result As Integer
    Private intResult As Integer
    Private colParam As Collection
    Private colParamName As Collection
    Private ColnEntVar() As Collection
    Private strTName As String
    Private XMLSchema As String
    ''' <summary>
    ''' These are three-element arrays with indexes 0 to 2, because a VB array bound names the upper
    ''' index.
    ''' </summary>
    Private StrRet(2) As String
    Private StrLclRet(2) As String
    Private strUnqID As String
    Private strUsrID As String
    Private strMnuID As String
    Private strScrID As String
    Private strLogDt As String
    Private strOPRTN As String
    ''' <summary>
    ''' Starts as an empty ERRMSG element, not Nothing.
    ''' </summary>
    Private StrErrMsg As String = "<ERRMSG></ERRMSG>"
    Private objBSyGen As New WELNONOGEN.clsWELNONOGEN
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New WELNONOFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New WELNONOFRW.FRW.TTXMLMessage.clsXMLMessage
    Private objBConfg As New WELNONOFRW.FRW.CBS_Config.CBS_Config
    Private objUnAuth As New TTUnAuthorized
    Private objVch As New clsDAL_VoucherEntry
    Private objbr As New WELNONO.BRValidation.ClsBRValidation


#End Region

End Class
