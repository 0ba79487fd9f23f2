''' <summary>ClientData: the business operations the forms call.</summary>
Partial Public Class ClientData

    Private Function PTry(ByVal f As Func(Of Integer)) As Integer
        Try
            Return f()
        Catch ex As Exception
            Console.Error.WriteLine("ClientData: " & ex.Message)
            Return -1
        End Try
    End Function

    ''' <summary>Voids the bill iID of sTable (JUseID = -1); False if it was not there or already void.
    ''' bAccBill: a record bill (1505, 1506, 1509), voided without the settlement test.</summary>
    Public Function PCancelBill(ByVal sTable As String, ByVal iID As Integer, Optional ByVal bAccBill As Boolean = False) As Boolean
        Return PTry(Function() PExec("update `" & sTable & "` set JUseID=-1 where JID=@p0 and JUseID<>-1", iID)) > 0
    End Function

    ''' <summary>Marks the order bill iID of sTable complete (JUseID = -2).</summary>
    Public Function PCompleteBill(ByVal sTable As String, ByVal iID As Integer) As Boolean
        Return PTry(Function() PExec("update `" & sTable & "` set JUseID=-2 where JID=@p0 and JUseID=0", iID)) > 0
    End Function

    ''' <summary>Approves a card replacement: the new card takes the old one's integral and balance and
    ''' comes into use, the old one is marked replaced. Gives the rows changed (0: not done).</summary>
    Public Function PCheckMemberCardReplace(ByVal iID As Integer) As Integer
        Return PTry(Function() PExec("update TMemberCardReplace r join TMemberCard o on o.JID=r.JOldCardID join TMemberCard n on n.JID=r.JNewCardID " &
            "set n.JEndQty=n.JEndQty+o.JEndQty, n.JYearQty=n.JYearQty+o.JYearQty, n.JBalance=n.JBalance+o.JBalance, n.JStateID=3, " &
            "o.JEndQty=0, o.JYearQty=0, o.JBalance=0, o.JStateID=4, r.JChkrID=@p1 where r.JID=@p0 and r.JChkrID=0", iID, ClientPara.iUserID))
    End Function

    ''' <summary>Calls the price procedure (CPosPriceAdjust) for an approved POS price-adjustment bill.</summary>
    Public Sub PChangePosPriceByProc(ByVal sProc As String, ByVal iAdjustType As Integer, ByVal iBillID As Integer, ByVal iSecondDeptID As Integer)
        PExec("call `" & sProc & "`(@p0,@p1,@p2)", iAdjustType, iBillID, iSecondDeptID)
    End Sub

    ''' <summary>Clears member cards' integral: sCondition(2) the card filter (" and JID=n"), (1) a bill-date
    ''' filter (" WHERE ...": only cards with no POS bill in it), (3) "1" clears the balance, "0"
    ''' keeps it, (4) "1" the accumulated integral; iDeptID 0 all branches.</summary>
    Public Function PClearCardIntegral(ByVal sCondition() As String, ByVal iDeptID As Integer, ByVal iUserID As Integer) As Boolean
        Dim oSet As New List(Of String)
        If sCondition(3) <> "0" Then oSet.Add("JEndQty=0")
        If sCondition(4) = "1" Then oSet.Add("JYearQty=0")
        If oSet.Count = 0 Then Return False
        Dim s = "update TMemberCard set " & String.Join(",", oSet) & " where (" & iDeptID & "=0 or JDeptID=" & iDeptID & ") " & sCondition(2)
        If sCondition(1) <> "" Then s &= " and JID not in (select JCustomID from TPosBill " & sCondition(1) & ")"
        Return PRunSelectCmdNoReturn(s)
    End Function

    ''' <summary>Clears the integral balance of the member cards of department iDeptID.</summary>
    Public Function PClearMemberIntegral(ByVal iDeptID As Integer) As Boolean
        Return PTry(Function() PExec("update TMemberCard set JEndQty=0 where JDeptID=@p0", iDeptID)) >= 0
    End Function

    ''' <summary>The POS day's clearing: the day's payments move to the history.</summary>
    Public Sub PPosDayClear()
        Using c = oSrv.POpen(), tx = c.BeginTransaction
            For Each s In {"insert into tposcollectgridhist select * from tposcollectgrid", "delete from tposcollectgrid"}
                Call New MySqlConnector.MySqlCommand(s, c, tx).ExecuteNonQuery()
            Next
            tx.Commit()
        End Using
    End Sub

    ''' <summary>Whether the goods (sGoodsIDs "(1,2)") have colour/size attributes.</summary>
    Public Function PJudgeExistGoodsAtt(ByVal iGoodsID As Integer, ByVal sGoodsIDs As String) As Boolean
        Dim ds = PRead("select count(*) from TAuxRelationManual where JGoodsID in " & sGoodsIDs, "", True)
        Return ds IsNot Nothing AndAlso CInt(ds.Tables(0).Rows(0)(0)) > 0
    End Function

    ''' <summary>The goods' prices for a department: its TGoodsPrice row, else the TGoods row.</summary>
    Public Function PGetPriceFromTGoodsPriceOrTGoods(ByVal iGoodsID As Integer, ByVal iDeptID As Integer, ByVal iPriceType As Integer) As DataSet
        Dim ds = PQuery("select * from TGoodsPrice where JGoodsID=@p0 and JDeptID=@p1", iGoodsID, iDeptID)
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then Return ds
        Return PQuery("select *, JID as JGoodsID from TGoods where JID=@p0", iGoodsID)
    End Function

    ''' <summary>Puts into the bill line the price the bill's partner last had for the goods in a bill of the
    ''' same type, else the department's or the goods' price (sale price for out bills, 12xx).</summary>
    Public Sub PGetInOutBillPriceForClient(ByVal oBillDS As DataSet, ByVal oGridRow As DataRow, ByVal bUsePromoSale As Boolean)
        Dim b = oBillDS.Tables(0).Rows(0)
        Dim ds = PQuery("select g.JGridPrice from TStockIOGrid g join TStockIOBill b on b.JID=g.JBillID where b.JSupClientID=@p0 and b.JBillType=@p1 and g.JGoodsID=@p2 and b.JUseID<>-1 order by b.JBillDate desc, g.JID desc limit 1",
                        b("JSupClientID"), b("JBillType"), oGridRow("JGoodsID"))
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
            oGridRow("JGridPrice") = ds.Tables(0).Rows(0)(0)
            Return
        End If
        ds = PGetPriceFromTGoodsPriceOrTGoods(oGridRow("JGoodsID"), b("JDeptID"), 0)
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
            oGridRow("JGridPrice") = ds.Tables(0).Rows(0)(If(CInt(b("JBillType")) \ 100 = 12, "JSalePrice", "JBuyPrice"))
        End If
    End Sub

    Private Const sAttSql As String = "select r.JGoodsID,r.JAuxAttID1,r.JAuxAttID2,r.JAuxCode,ifnull(c.JClassCode,'') as JClassCode1,ifnull(c.JClassName,'') as JClassName1," &
        "ifnull(z.JClassCode,'') as JClassCode2,ifnull(z.JClassName,'') as JClassName2 from TAuxRelationManual r " &
        "left join TBasicSort c on c.JID=r.JAuxAttID1 left join TBasicSort z on z.JID=r.JAuxAttID2 "

    ''' <summary>The colour/size row of a colour/size bar code.</summary>
    Public Function PSelectGoodsByAttCode(ByVal sAuxCode As String) As DataSet
        Return PQuery(sAttSql & "where r.JAuxCode=@p0", sAuxCode)
    End Function

    ''' <summary>The colour/size rows of the goods sGoodsIDs ("(1,2)") into oDS.</summary>
    Public Sub PSeleGoodsColorSizeAtt(ByVal sGoodsIDs As String, ByRef oDS As DataSet)
        oDS = PRead(sAttSql & "where r.JGoodsID in " & sGoodsIDs & " order by r.JGoodsID,r.JAuxAttID1,r.JAuxAttID2", "TAuxAtt", True)
    End Sub

    ''' <summary>The stored form of a card password (MD5, hex).</summary>
    Public Function PSetPw(ByVal sPw As String) As String
        Using m = Security.Cryptography.MD5.Create
            Return String.Concat(m.ComputeHash(Text.Encoding.UTF8.GetBytes(sPw)).Select(Function(b) b.ToString("X2")))
        End Using
    End Function

    ''' <summary>Saves imported basic data (cards 30670 ...): the rows written, or a negative message id
    ''' (-60385 no rows, -25037 the write failed).</summary>
    Public Function PUpdateImportBasicData(ByVal ds As DataSet, ByVal iFunctionID As Integer) As Integer
        If ds Is Nothing OrElse ds.Tables(0).Rows.Count = 0 Then Return -60385
        Dim n = If(ds.Tables(0).GetChanges Is Nothing, 0, ds.Tables(0).GetChanges.Rows.Count)
        If Not PUpdate(ds) Then Return -25037
        Return Math.Max(n, 1)
    End Function

    ''' <summary>Adds accounts read from Excel (table TAccount: JAccCode, JAccName, JClassName the class's name,
    ''' JAccDirection 借/贷) whose code is new; the parent comes from the code's levels (aryLevel: the digits of each level, e.g. 4-2-2).</summary>
    Public Function PInsertDataFromExcel(ByVal ds As DataSet, ByVal aryLevel() As String) As Boolean
        Try
            Dim oAcc = PQuery("select JID,JAccCode from TAccount")
            Dim oID = oAcc.Tables(0).Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("JAccCode")), Function(r) CInt(r("JID")))
            For Each r As DataRow In ds.Tables(0).Rows.Cast(Of DataRow).OrderBy(Function(x) CStr(x("JAccCode")).Length)
                Dim sCode = CStr(r("JAccCode")).Trim
                If sCode = "" OrElse oID.ContainsKey(sCode) Then Continue For
                Dim iLen = 0, iLevel = 0, iParent = 0
                For Each l In aryLevel
                    If iLen + CInt(l) >= sCode.Length Then Exit For
                    iLen += CInt(l) : iLevel += 1
                Next
                If iLevel > 0 AndAlso oID.ContainsKey(sCode.Substring(0, iLen)) Then iParent = oID(sCode.Substring(0, iLen))
                Dim sClass = If(ds.Tables(0).Columns.Contains("JClassName"), r("JClassName").ToString, "")
                Dim bCredit = ds.Tables(0).Columns.Contains("JAccDirection") AndAlso r("JAccDirection").ToString.StartsWith("贷")
                PExec("insert into TAccount (JAccCode,JAccName,JParentID,JDCID,JClassID) values (@p0,@p1,@p2,@p3,ifnull((select max(JID) from TAccountClass where JClassName=@p4),0))",
                      sCode, r("JAccName"), iParent, If(bCredit, -1, 1), sClass)
                oID(sCode) = CInt(PQuery("select JID from TAccount where JAccCode=@p0", sCode).Tables(0).Rows(0)(0))
            Next
            Return True
        Catch ex As Exception
            Console.Error.WriteLine("ClientData: " & ex.Message)
            Return False
        End Try
    End Function
End Class
