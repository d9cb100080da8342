' Runs the FAS_SGLHEADCODELIST call for a caller-supplied ID through the DAComCon helper and packs
' the outcome into a three-slot string array. FnFetchHeadDetl sets the p_Result field from whether
' the first returned table has rows, and serializes the DataSet to XML only in that case. DSObj
' and p_Result are instance fields shared across calls, so the method resets them on each call.
Imports WELNONO.WELNONOGEN
Imports TTDataAccess.FRW
Imports System.Data.SqlClient
Imports WELNONOFRW.FRW
Imports WELNONOFRW.FRW.TTUnAuthorized
Imports WELNONOFRW.FRW.CBS_Config
Imports WELNONO.BRValidation

Public Class DAL_GLHeadCode
#Region "Local Declaration"
    Private DSObj As DataSet
    Private dsOM As New DataSet
    Private strLang As String = "en-US"
    Private p_Result As Integer
    Private intResult As Integer
    Private colParam As Collection
    Private colParamName As Collection
    Private ColnEntVar() As Collection
    Private strTName As String
    Private StrErrMsg As String
    Private XMLSchema As String
    Private StrRet(2) As String
    Private StrLclRet(2) As String
    Private strUnqID As String
    Private strUsrID As String
    Private strMnuID As String
    Private strScrID As String
    Private strLogDt As String
    Private strLogDtTime As String
    Private strOPRTN As String
    Private strOprBrID As String
    Private objBSyGen As New WELNONOGEN.clsWELNONOGEN
    Private objdb As New TTDataAccess.FRW.TTDataAccess.DataAccess
    Private objTxn As New TTDataAccess.FRW.TTDataAccess.DAComCon
    Private objTTDepr As New WELNONOFRW.FRW.TTDeveloper.StrManip
    Private objXMLMsg As New WELNONOFRW.FRW.TTXMLMessage.clsXMLMessage
    Private objBConfg As New WELNONOFRW.FRW.CBS_Config.CBS_Config
    Private objUnAuth As New TTUnAuthorized
    Private objbr As New WELNONO.BRValidation.ClsBRValidation

#End Region

    Public Property ScrXmlSchema() As String
        Get
            Return XMLSchema
        End Get
        Set(ByVal value As String)
            XMLSchema = value
        End Set
    End Property


    ''' <summary>
    ''' Returns {"-1", XML, Nothing} when the first table has rows, otherwise {"0", Nothing,
    ''' Nothing}. For example, a first table of 3 rows yields "-1" plus the XML of every table in
    ''' the DataSet, while no tables or an empty first table yields "0". Slot 2 is never filled.
    ''' </summary>
    Public Function FnFetchHeadDetl(ByVal StrUnqID As String) As String()
        Dim StrResult(2) As String
        Try

            DSObj = New DataSet
            With objTxn
                colParamName = New Collection
                colParam = New Collection

                DSObj = .FuncSPRtnDS(StrUnqID, "FAS_SGLHEADCODELIST")
                ' Reset before the test because p_Result is a field, and a -1 left by an earlier
                ' call would otherwise report rows for a DataSet with no tables.
                p_Result = 0
                If DSObj.Tables.Count > 0 Then
                    If (DSObj.Tables(0).Rows.Count > 0) Then
                        p_Result = -1
                    Else
                        p_Result = 0
                    End If
                End If

            End With
            If p_Result <> -1 Then
                StrResult(0) = "0"
            Else
                StrResult(0) = "-1"
                StrResult(1) = objTTDepr.FnDSToXML(DSObj)
            End If
            Return StrResult
        Catch Ex As Exception
            ' Rethrows unchanged, keeping the original stack trace for the caller.
            Throw
        Finally
            ' Runs after the return value is built, so the XML already placed in StrResult
            ' survives, and the instance stops holding the DataSet between calls.
            DSObj = Nothing
        End Try
    End Function
End Class
