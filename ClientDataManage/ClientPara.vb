''' <summary>
''' The logged-in user's settings, shared by every form (a global static class): who and where the
''' user is, the working period, number formats, POS and printer settings. PLoad fills them from the
''' database: the user and his department from TUser/TDepartment, the rest from TSysPara
''' (JParaName = the field's name, JParaText = its value).
''' </summary>
Public Class ClientPara
    Public Shared iUserID As Integer, sUserCode As String = "", sUserName As String = "", iRole As Integer
    Public Shared iDeptID As Integer, sDeptName As String = "", iCurBillDeptID As Integer, iStockID As Integer
    Public Shared iCurYear As Integer = Now.Year, iCurMonth As Integer = Now.Month, iCurrYearMonth As Integer = Now.Year * 100 + Now.Month
    Public Shared sAmtDecbit As String = "0.00", sPriceDecBit As String = "0.00", sQtyDecBit As String = "0.##", dTaxRate As Decimal = 17D
    Public Shared iCurrency As Integer, iCostMethodID As Integer, dClientDisc As Decimal, iAllowShortStock As Integer, bchkShortStock As Boolean
    Public Shared iOutInBillMustChk As Integer, iBillFormatID As Integer, iJStateID As Integer, iUseShift As Integer
    Public Shared bAutoAuxCode As Boolean, bGoodsClientFuzzySeek As Boolean, bJReceipt As Boolean, bLimitGoods As Boolean
    Public Shared bLimitSupClient As Boolean, bSameGoodsToBill As Boolean, bStartProduct As Boolean, bStockToBill As Boolean
    Public Shared bTaxVisible As Boolean = True, bUseAccessFile As Boolean, iDeptGoods As Integer
    Public Shared iInnerCollectSeleBill As Integer, iInnerPaySeleBill As Integer, iSendInformID As Integer
    Public Shared sColor As String = "颜色", sSize As String = "尺码", sColorBit As String = "00", sSizeBit As String = "00", sUnitName As String = ""
    Public Shared iMachineID As Integer, iComID As Integer = 1, iPOSCashID As Integer, iPOSCutomDispID As Integer, iPOSPrnID As Integer
    Public Shared iCutPaper As Integer, iPrintNumber As Integer = 1, sCashName As String = ""
    Public Shared sCaption1 As String = "", sCaption2 As String = "", sMemo1 As String = "", sMemo2 As String = "", sMemo3 As String = ""
    Public Shared sCustomPrnTxt1 As String = "", sCustomPrnTxt2 As String = "", sCustomPrnTxt3 As String = ""
    Public Shared iCustomPrnTxtLen1 As Integer, iCustomPrnTxtLen2 As Integer, iCustomPrnTxtLen3 As Integer, iHideCardNum As Integer
    Public Shared oAllInUseUserDS As DataSet, oPosDataDS As DataSet
    ' The values an empty choice and a switched-on setting carry.
    Public Shared sEmpty As String = "", iEmpty As Integer = 0, iOnValue As Integer = 1

    ''' <summary>Loads the settings of the user sUserCode; False when no such user is in use.</summary>
    Public Shared Function PLoad(ByVal oData As ClientData, ByVal sUserCode As String) As Boolean
        Dim ds = oData.PQuery("select u.JID,u.JUserCode,u.JUserName,u.JDeptID,u.JRole,d.JClassName from TUser u left join TDepartment d on d.JID=u.JDeptID where u.JNoUse=0 and u.JUserCode=@p0", sUserCode)
        If ds Is Nothing OrElse ds.Tables(0).Rows.Count = 0 Then Return False
        Dim r = ds.Tables(0).Rows(0)
        iUserID = r("JID") : ClientPara.sUserCode = r("JUserCode") : sUserName = r("JUserName")
        iDeptID = r("JDeptID") : iCurBillDeptID = iDeptID : iRole = r("JRole") : sDeptName = If(IsDBNull(r("JClassName")), "", r("JClassName"))
        Dim oPara = oData.PQuery("select JParaName,JParaText from TSysPara")
        If oPara IsNot Nothing Then
            For Each p As DataRow In oPara.Tables(0).Rows
                Dim sName As String = p("JParaName"), sText As String = p("JParaText").ToString
                If sName.StartsWith("iDALPara") Then
                    BasicClientData.iDALPara(CInt(sName.Substring(8))) = CInt(sText)
                Else
                    Dim f = GetType(ClientPara).GetField(sName)
                    If f IsNot Nothing Then f.SetValue(Nothing, Convert.ChangeType(sText, f.FieldType))
                End If
            Next
        End If
        iCurrYearMonth = iCurYear * 100 + iCurMonth
        BasicClientData.iDALPara(2) = iMachineID
        Return True
    End Function
End Class
