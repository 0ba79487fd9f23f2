Imports ClientDataManage.DataBaseCommand
Imports System.Windows.Forms

Public Class CreateSqlCommand
    ''' <summary>
    ''' Both PGetAllFieldsWithTableName and PGetGroupByTableSqlText take their period count and each
    ''' period's year-month from this shared instance. They must therefore step through the same
    ''' sequence, so that every generated column has a matching joined table.
    ''' </summary>
    Private oTransition As New Transition

    Private Function PGetIDField(ByVal sPrimaryFields As String) As String
        Dim iLoop1 As Integer
        Dim iUBound As Integer
        Dim aPrimaryFields() As String
        Dim sIDField As String = Nothing

        ' Split keeps any spaces around the commas, so "JGoodsID, JUnit" yields " JUnit" with a
        ' leading space. The pattern test below still works on such elements because it only
        ' checks the ending.
        aPrimaryFields = Split(sPrimaryFields, ",", -1, CompareMethod.Text)
        iUBound = UBound(aPrimaryFields)
        For iLoop1 = 0 To iUBound
            ' Only the first element ending in ID is taken; for "JDeptID,JGoodsID" the result is
            ' "JDeptID". If none matches, the function returns Nothing, and callers that slice the
            ' name then fail.
            If aPrimaryFields(iLoop1) Like "*ID" Then
                sIDField = aPrimaryFields(iLoop1)
                Exit For
            End If
        Next iLoop1
        PGetIDField = sIDField
    End Function
    ''' <summary>
    ''' Builds the outer select list for the monthly crosstab. It holds the grouping columns taken
    ''' from the VGroupByTable derived table, followed by one isnull(...,0) column per month for
    ''' each *Qty or *Amt follow field.
    ''' </summary>
    Private Function PGetAllFieldsWithTableName(ByVal sPrimaryFields As String, ByVal sFollowFields As String, _
                                                ByVal iFirstYearMonth As Integer, ByVal iLastYearMonth As Integer) As String
        Dim iLoop1 As Integer
        Dim iUBound As Integer
        Dim iLoop2 As Integer
        Dim iYearMonth As Integer
        Dim iYMBalance As Integer
        Dim sAllFields As String = Nothing
        Dim aFields() As String

        '// 添加GroupBy中的结转表的过滤字段
        aFields = Split(sPrimaryFields, ",", -1, CompareMethod.Text)
        iUBound = UBound(aFields)
        For iLoop1 = 0 To iUBound '// sPrimaryFields分组字段
            ' Every element is prefixed with " , ", so the string starts with a separator that the
            ' next step removes.
            sAllFields = sAllFields & " , " & "VGroupByTable." & aFields(iLoop1)
        Next iLoop1
        ' Dropping the first two characters removes " ," and keeps a leading space. For example,
        ' "JDeptID,JDeptCode" becomes " VGroupByTable.JDeptID , VGroupByTable.JDeptCode". An empty
        ' sPrimaryFields still yields one element from Split, so the length is never below 2 here.
        sAllFields = Right(sAllFields, Len(sAllFields) - 2)

        '// 添加LeftJoin后的各结转表的数量金额字段
        aFields = Split(sFollowFields, ",", -1, CompareMethod.Text)
        iUBound = UBound(aFields)

        ' The loop runs iYMBalance + 1 times. Each pass's year-month comes from PComputeLastYM
        ' with the pass number as offset, in the same way PGetGroupByTableSqlText derives the
        ' joins.
        iYMBalance = oTransition.PComputeYMBalance(iFirstYearMonth, iLastYearMonth)
        For iLoop2 = 0 To iYMBalance
            iYearMonth = oTransition.PComputeLastYM(iFirstYearMonth, iLoop2)
            For iLoop1 = 0 To iUBound
                ' The alias depends only on the period, not on the source field name. This matches
                ' the alias PGetFollowFields gives the sum inside VGroupBy<period>. isnull turns
                ' an ID with no bills that month, a null from the left join, into 0. Follow fields
                ' ending in ID or anything else add no column here.
                If aFields(iLoop1) Like "*Qty" Then
                    sAllFields = sAllFields & " , " & "JQty" & iYearMonth & " = isnull(VGroupBy" & iYearMonth & "." & "JQty" & iYearMonth & ",0) "
                ElseIf aFields(iLoop1) Like "*Amt" Then
                    sAllFields = sAllFields & " , " & "JAmt" & iYearMonth & " = isnull(VGroupBy" & iYearMonth & "." & "JAmt" & iYearMonth & ",0) "
                End If
            Next iLoop1
        Next iLoop2
        PGetAllFieldsWithTableName = sAllFields
    End Function
    ''' <summary>
    ''' Reads an integer in yyyymmdd form. Integer division by 10000 gives the year, (iDate \ 100)
    ''' Mod 100 the month, and Mod 100 the day. A value whose month or day is out of range makes the
    ''' Date constructor throw.
    ''' </summary>
    Private Function PToDate(ByVal iDate As Integer) As Date
        PToDate = New Date(iDate \ 10000, (iDate \ 100) Mod 100, iDate Mod 100)
    End Function
    Private Function PAddDays(ByVal iDate As Integer, ByVal iDays As Integer) As Integer
        ' Adding through Date.AddDays rather than to the integer makes month and year rollover
        ' correct. The last day of a month plus one becomes the first of the next, instead of a
        ' non-existent day 32. The result is packed back into yyyymmdd.
        Dim dDate As Date = PToDate(iDate).AddDays(iDays)
        PAddDays = dDate.Year * 10000 + dDate.Month * 100 + dDate.Day
    End Function
    ''' <summary>
    ''' Day-based counterpart of PGetAllFieldsWithTableName. The column suffix is the yyyymmdd
    ''' integer of each day instead of a year-month.
    ''' </summary>
    Private Function PGetAllFieldsWithTableNameByDate(ByVal sPrimaryFields As String, ByVal sFollowFields As String, _
                                                      ByVal iFirstDate As Integer, ByVal iLastDate As Integer) As String
        Dim iLoop1 As Integer
        Dim iUBound As Integer
        Dim iLoop2 As Integer
        Dim iDate As Integer
        Dim iDateBalance As Integer
        Dim sAllFields As String = Nothing
        Dim aFields() As String

        '// 添加GroupBy中的结转表的过滤字段
        aFields = Split(sPrimaryFields, ",", -1, CompareMethod.Text)
        iUBound = UBound(aFields)
        For iLoop1 = 0 To iUBound '// sPrimaryFields分组字段
            sAllFields = sAllFields & " , " & "VGroupByTable." & aFields(iLoop1)
        Next iLoop1
        ' Same prefix trim as in the monthly version: the leading " ," is cut and one leading
        ' space remains.
        sAllFields = Right(sAllFields, Len(sAllFields) - 2)

        '// 添加LeftJoin后的各结转表的数量金额字段
        aFields = Split(sFollowFields, ",", -1, CompareMethod.Text)
        iUBound = UBound(aFields)

        ' Counts days inclusively. For a first and last date one day apart, DateDiff gives 1, so
        ' iDateBalance is 2 and the loop covers both days. If the last date is before the first,
        ' the count is zero or negative and no period columns are added.
        iDateBalance = CInt(DateDiff(DateInterval.Day, PToDate(iFirstDate), PToDate(iLastDate))) + 1
        For iLoop2 = 0 To iDateBalance - 1
            iDate = PAddDays(iFirstDate, iLoop2)
            For iLoop1 = 0 To iUBound
                If aFields(iLoop1) Like "*Qty" Then
                    ' The JQty<yyyymmdd>/JAmt<yyyymmdd> names must match the aliases
                    ' PGetFollowFields produces for the same iDate inside VGroupBy<yyyymmdd>.
                    sAllFields = sAllFields & " , " & "JQty" & iDate & " = isnull(VGroupBy" & iDate & "." & "JQty" & iDate & ",0) "
                ElseIf aFields(iLoop1) Like "*Amt" Then
                    sAllFields = sAllFields & " , " & "JAmt" & iDate & " = isnull(VGroupBy" & iDate & "." & "JAmt" & iDate & ",0) "
                End If
            Next iLoop1
        Next iLoop2
        PGetAllFieldsWithTableNameByDate = sAllFields
    End Function
    ''' <summary>
    ''' Builds the select list of one per-period derived table. Fields ending in ID pass through as
    ''' grouping keys, *Qty fields become sum(...) as JQty&lt;period&gt;, and *Amt fields become
    ''' sum(...) as JAmt&lt;period&gt;. Any other field is left out.
    ''' </summary>
    Private Function PGetFollowFields(ByVal sFollowFields As String, ByVal iCurrentYearMonthOrDate As Integer) As String
        Dim iLoop1 As Integer
        Dim iUBound As Integer
        Dim Fields() As String
        Dim sFollowFieldsText As String = Nothing
        Fields = Split(sFollowFields, ",", -1, CompareMethod.Text)
        iUBound = UBound(Fields)
        For iLoop1 = 0 To iUBound
            ' The tests run in order, so a name ending in ID is never summed. A field ending in
            ' none of the three suffixes is skipped.
            If Fields(iLoop1) Like "*ID" Then
                sFollowFieldsText = sFollowFieldsText & " , " & Fields(iLoop1)
            ElseIf Fields(iLoop1) Like "*Qty" Then
                ' With period 200007 and field JQty, this appends " , sum(JQty) as JQty200007".
                sFollowFieldsText = sFollowFieldsText & " , " & "sum(" & Fields(iLoop1) & ")" & " as " & "JQty" & iCurrentYearMonthOrDate
            ElseIf Fields(iLoop1) Like "*Amt" Then
                sFollowFieldsText = sFollowFieldsText & " , " & "sum(" & Fields(iLoop1) & ")" & " as " & "JAmt" & iCurrentYearMonthOrDate
            End If
        Next iLoop1
        ' Removes the leading " ,". If no field ended in ID, Qty or Amt, the text is still
        ' Nothing, Len gives 0 and Right receives -2, which throws an ArgumentException.
        sFollowFieldsText = Right(sFollowFieldsText, Len(sFollowFieldsText) - 2)
        PGetFollowFields = sFollowFieldsText
    End Function
    ''' <summary>
    ''' Returns a derived table, aliased VGroupByTable, holding one row per distinct combination of
    ''' sPrimaryFields among bills whose month lies in the range. This row set is the left side of
    ''' every per-month join.
    ''' </summary>
    Private Function PGetGroupByTableName(ByVal sTableName As String, ByVal sPrimaryFields As String, _
                                          ByVal sPartCondition As String, ByVal iFirstYearMonth As Integer, _
                                          ByVal iLastYearMonth As Integer) As String
        Dim sAllCondition As String = Nothing
        Dim sGroupByTableName As String = Nothing

        ' year*100+month turns JBillDate into yyyymm, so it compares directly with the yyyymm
        ' bounds. Year 2000 month 7 gives 200007. sPartCondition is appended after the closing
        ' parenthesis, so it must be empty or begin with "and".
        sAllCondition = " where ( year(JBillDate)*100+month(JBillDate) between " & iFirstYearMonth & _
                                                                         " and " & iLastYearMonth & " ) " & _
                                                                         sPartCondition
        ' Grouping by every primary field makes the rows distinct. The inner and outer subqueries
        ' both carry the alias VGroupByTable, and the outer one is what the "VGroupByTable."
        ' prefixes in the select list and join conditions resolve to.
        sGroupByTableName = " ( select " & sPrimaryFields & " from ( select " & _
                                                                     sPrimaryFields & _
                                                                     " from " & sTableName & " " & sAllCondition & " ) as VGroupByTable" & _
                                                                     " group by " & sPrimaryFields & " ) as VGroupByTable "
        PGetGroupByTableName = sGroupByTableName
    End Function
    Private Function PGetGroupByTableNameByDate(ByVal sTableName As String, ByVal sPrimaryFields As String, _
                                                ByVal sPartCondition As String, ByVal iFirstDate As Integer, _
                                                ByVal iLastDate As Integer) As String
        Dim sAllCondition As String = Nothing
        Dim sGroupByTableName As String = Nothing

        ' Day-level variant: year*10000 + month*100 + day gives yyyymmdd, compared inclusively
        ' with iFirstDate and iLastDate.
        sAllCondition = " where ( year(JBillDate)*10000 + month(JBillDate)*100 + day(JBillDate) between " & iFirstDate & _
                                                                         " and " & iLastDate & " ) " & _
                                                                         sPartCondition
        sGroupByTableName = " ( select " & sPrimaryFields & " from ( select " & _
                                                                     sPrimaryFields & _
                                                                     " from " & sTableName & " " & sAllCondition & " ) as VGroupByTable" & _
                                                                     " group by " & sPrimaryFields & " ) as VGroupByTable "
        PGetGroupByTableNameByDate = sGroupByTableName
    End Function
    ''' <summary>
    ''' Returns one month's derived table, aliased VGroupBy&lt;yyyymm&gt;, holding the per-ID sums
    ''' of the Qty and Amt follow fields for bills in exactly that month.
    ''' </summary>
    Private Function PGetGroupByDataTableName(ByVal sTableName As String, ByVal sFollowFields As String, _
                                              ByVal sPartCondition As String, ByVal iCurrentYearMonth As Integer) As String
        Dim sGroupByDataTableName As String = Nothing
        Dim sCondition As String = Nothing
        ' The group key is the first *ID field of sFollowFields. The outer join compares
        ' VGroupBy<period>.<ID> using the ID field from sPrimaryFields, so that same column name
        ' must also appear in sFollowFields.
        Dim sIDField As String = PGetIDField(sFollowFields)
        Dim sFollowFieldsText As String = PGetFollowFields(sFollowFields, iCurrentYearMonth)

        ' The equality selects a single month. sPartCondition is appended as in
        ' PGetGroupByTableName, so the same extra filter applies to both sides of the join.
        sCondition = "where ( year(JBillDate)*100+month(JBillDate) = " & iCurrentYearMonth & " ) " & _
                     sPartCondition

        ' The inner select keeps the raw follow fields and the outer select sums them. The alias
        ' suffix ties this table to the JQty<period>/JAmt<period> references in the select list.
        sGroupByDataTableName = " ( select " & sFollowFieldsText & " from ( select " & _
                                               sFollowFields & _
                                               " from " & sTableName & " " & sCondition & " ) as VGroupByTable" & _
                                               " group by " & sIDField & " ) as VGroupBy" & iCurrentYearMonth
        PGetGroupByDataTableName = sGroupByDataTableName
    End Function
    ''' <summary>
    ''' Day-level variant of PGetGroupByDataTableName. It filters on one yyyymmdd value and aliases
    ''' the result VGroupBy&lt;yyyymmdd&gt;.
    ''' </summary>
    Private Function PGetGroupByDataTableNameByDate(ByVal sTableName As String, ByVal sFollowFields As String, _
                                                    ByVal sPartCondition As String, ByVal iCurrentDate As Integer) As String
        Dim sGroupByDataTableName As String = Nothing
        Dim sCondition As String = Nothing
        Dim sIDField As String = PGetIDField(sFollowFields)
        Dim sFollowFieldsText As String = PGetFollowFields(sFollowFields, iCurrentDate)

        ' With iCurrentDate 20000701, only bills whose year*10000+month*100+day equals 20000701
        ' are summed.
        sCondition = "where ( year(JBillDate)*10000+month(JBillDate)*100+day(JBillDate) = " & iCurrentDate & " ) " & _
                     sPartCondition

        sGroupByDataTableName = " ( select " & sFollowFieldsText & " from ( select " & _
                                               sFollowFields & _
                                               " from " & sTableName & " " & sCondition & " ) as VGroupByTable" & _
                                               " group by " & sIDField & " ) as VGroupBy" & iCurrentDate
        PGetGroupByDataTableNameByDate = sGroupByDataTableName
    End Function
    ''' <summary>
    ''' Assembles the monthly crosstab query. The distinct grouping rows for the whole range are
    ''' left-joined to one summed table per month. IDs with no bills in a month keep a row, and
    ''' isnull in the select list reports 0 for them.
    ''' </summary>
    Public Function PGetGroupByTableSqlText(ByVal sTableName As String, ByVal sPrimaryFields As String, _
                                            ByVal sFollowFields As String, ByVal sPartCondition As String, _
                                            ByVal iFirstYearMonth As Integer, ByVal iLastYearMonth As Integer) As String
        Dim iLoop1 As Integer
        Dim iCurrentYearMonth As Integer
        Dim iYMBalance As Integer
        Dim sAllFields As String
        Dim sLeftJoinTable As String
        Dim sGroupByTableName As String
        Dim sLeftJoinTables As String
        Dim sSqlText As String
        ' The ID field of sPrimaryFields is both the join key and the base of the order-by column.
        ' It must exist, because the Left call below throws on Nothing.
        Dim sIDFieldName As String = PGetIDField(sPrimaryFields)
        sAllFields = PGetAllFieldsWithTableName(sPrimaryFields, sFollowFields, iFirstYearMonth, iLastYearMonth)
        sGroupByTableName = PGetGroupByTableName(sTableName, sPrimaryFields, sPartCondition, iFirstYearMonth, iLastYearMonth)
        ' The select list and the per-month tables are built separately, but both iterate the same
        ' Transition sequence from iFirstYearMonth. Each JQty<ym> reference therefore has a
        ' VGroupBy<ym> table joined below.
        sLeftJoinTables = " select " & sAllFields & " from " & sGroupByTableName
        iYMBalance = oTransition.PComputeYMBalance(iFirstYearMonth, iLastYearMonth)
        ' Inclusive loop from offset 0 to iYMBalance, matching the loop in
        ' PGetAllFieldsWithTableName exactly.
        For iLoop1 = 0 To iYMBalance
            iCurrentYearMonth = oTransition.PComputeLastYM(iFirstYearMonth, iLoop1)
            sLeftJoinTable = PGetGroupByDataTableName(sTableName, sFollowFields, sPartCondition, iCurrentYearMonth)
            ' Each join matches the grouping row's ID to the same ID column in that month's summed
            ' table.
            sLeftJoinTables = sLeftJoinTables & " left outer join " & sLeftJoinTable & " on " & "VGroupByTable." & sIDFieldName & " = " & "VGroupBy" & iCurrentYearMonth & "." & sIDFieldName
        Next iLoop1

        ' Strips the two-character ID suffix and appends Code; for example, JGoodsID orders by
        ' JGoodsCode. That column is resolved against the derived tables in the from clause, so it
        ' must be one of sPrimaryFields.
        sLeftJoinTables = sLeftJoinTables & " order by " & Left(sIDFieldName, Len(sIDFieldName) - 2) & "Code"
        sSqlText = sLeftJoinTables
        PGetGroupByTableSqlText = sSqlText
    End Function
    ''' <summary>
    ''' Day-level counterpart of PGetGroupByTableSqlText. It joins one summed table per day from
    ''' iFirstDate to iLastDate inclusive.
    ''' </summary>
    Public Function PGetGroupByTableByDateSqlText(ByVal sTableName As String, ByVal sPrimaryFields As String, _
                                            ByVal sFollowFields As String, ByVal sPartCondition As String, _
                                            ByVal iFirstDate As Integer, ByVal iLastDate As Integer) As String
        Dim iLoop1 As Integer
        Dim iCurrentDate As Integer
        Dim iDateBalance As Integer
        Dim sAllFields As String
        Dim sLeftJoinTable As String
        Dim sGroupByTableName As String
        Dim sLeftJoinTables As String
        Dim sSqlText As String
        Dim sIDFieldName As String = PGetIDField(sPrimaryFields)
        sAllFields = PGetAllFieldsWithTableNameByDate(sPrimaryFields, sFollowFields, iFirstDate, iLastDate)
        sGroupByTableName = PGetGroupByTableNameByDate(sTableName, sPrimaryFields, sPartCondition, iFirstDate, iLastDate)
        sLeftJoinTables = " select " & sAllFields & " from " & sGroupByTableName
        ' Uses the same inclusive day count as PGetAllFieldsWithTableNameByDate. The joins
        ' therefore cover exactly the days that have select-list columns.
        iDateBalance = CInt(DateDiff(DateInterval.Day, PToDate(iFirstDate), PToDate(iLastDate))) + 1
        For iLoop1 = 0 To iDateBalance - 1
            iCurrentDate = PAddDays(iFirstDate, iLoop1)
            sLeftJoinTable = PGetGroupByDataTableNameByDate(sTableName, sFollowFields, sPartCondition, iCurrentDate)
            ' PAddDays yields the same yyyymmdd suffix used by the select list, so
            ' VGroupBy<yyyymmdd> names line up across month ends.
            sLeftJoinTables = sLeftJoinTables & " left outer join " & sLeftJoinTable & " on " & "VGroupByTable." & sIDFieldName & " = " & "VGroupBy" & iCurrentDate & "." & sIDFieldName
        Next iLoop1

        ' As in the monthly version, an ID field named JDeptID orders by JDeptCode.
        sLeftJoinTables = sLeftJoinTables & " order by " & Left(sIDFieldName, Len(sIDFieldName) - 2) & "Code"
        sSqlText = sLeftJoinTables
        PGetGroupByTableByDateSqlText = sSqlText
    End Function

    ''' <summary>
    ''' Returns a batch that gathers bank movements from several bill tables into work table
    ''' &lt;sTableName&gt;_A and sums them per date and department into _B. It then crosses the
    ''' dates with the departments into _C and selects per-day inflow and outflow. sBillCondition
    ''' must be a where clause, because each source appends " and ..." to it.
    ''' </summary>
    Public Function PGetFundDailyReport_Current(ByVal sTableName As String, ByVal sBillCondition As String, ByVal sDeptCondition As String) As String
        Dim sSqlText As String = Nothing

        ' The work tables persist under fixed names derived from sTableName, so any copy left by
        ' an earlier run is dropped before select into recreates it.
        sSqlText = sSqlText & "if exists(select name from sysobjects where name='" & sTableName & "_A') drop table " & sTableName & "_A "
        ' This select into creates _A, so it must run before the inserts that follow. Style 102 of
        ' CONVERT renders yyyy.mm.dd, and replace turns the dots into dashes, giving a yyyy-mm-dd
        ' string that the later grouping and ordering use. Operation types 1 and 3 become debit
        ' and 2 and 4 credit.
        sSqlText = sSqlText & "select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, " & _
                              "JDebAmt=case when JOperationType in (2,4) then 0 " & _
                              "when JOperationType in (1,3) then JBillAmt end, " & _
                              "JCreAmt=case when JOperationType in (1,3) then 0 " & _
                              "when JOperationType in (2,4) then JBillAmt end " & _
                              "into " & sTableName & "_A " & _
                              "from TBankIOBill  " & sBillCondition & " and JUseID > = 0 and JOperationType in (1,3,2,4) "
        '银行账户收支单(和票据业务流 ) -> 货币资金日报表
        '银行账户收支单
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID=JCollectBankID, " & _
                              "JDebAmt=JBillAmt,JCreAmt=0.0 from TBankTransBill " & _
                              Replace(sBillCondition, "JBankID", "JCollectBankID") & " and JUseID > = 0 and JBillType in (1506) and JCollectBankID > 0 "
        ' A bill of type 1506 yields two rows: a debit on its collecting bank, inserted just
        ' above, and a credit of the same amount on its paying bank here. Replace points any
        ' JBankID test in the condition at the relevant bank column.
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID=JPayBankID, " & _
                              "JDebAmt=0.0,JCreAmt=JBillAmt from TBankTransBill " & _
                              Replace(sBillCondition, "JBankID", "JPayBankID") & " and JUseID > = 0 and JBillType in (1506) and JPayBankID > 0 "

        ' Negative cleared amounts move to the other side as positive values. A type 1502 bill
        ' with JClrAmt -50 gives JDebAmt 0 and JCreAmt 50, and a type 1501 bill with -50 gives
        ' JDebAmt 50 and JCreAmt 0. Type 1507 is always credit and type 1508 always debit.
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, " & _
                              " JDebAmt=case when TPayCollectBill.JBillType in (1501) then " & _
                              "                              case when TPayCollectBill.JClrAmt <0 then -TPayCollectBill.JClrAmt else 0 end " & _
                              "                           when TPayCollectBill.JBillType in (1507) then 0 " & _
                              "                          when TPayCollectBill.JBillType in (1502) then " & _
                              "                               case when TPayCollectBill.JClrAmt <0 then 0 else TPayCollectBill.JClrAmt end " & _
                              "                           when TPayCollectBill.JBillType in (1508) then TPayCollectBill.JClrAmt end, " & _
                              "   JCreAmt=case when TPayCollectBill.JBillType in (1508) then 0 " & _
                              "                          when TPayCollectBill.JBillType in (1502) then " & _
                              "                               case when TPayCollectBill.JClrAmt <0 then -TPayCollectBill.JClrAmt else 0 end " & _
                              "                          when TPayCollectBill.JBillType in (1507) then TPayCollectBill.JClrAmt " & _
                              "                          when TPayCollectBill.JBillType in (1501) then " & _
                              "                               case when TPayCollectBill.JClrAmt >0 then TPayCollectBill.JClrAmt else 0 end " & _
                              "                     end " & _
                              "from TPayCollectBill " & _
                              sBillCondition & " and JUseID > = 0 and JBillType in (1501,1507,1502,1508) and JBankID > 0 "
        '应收付款单 -> 银行对账
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),TPayCollectBill.JBillDate, 102),'.','-')," & _
                              "TPayCollectAccGrid.JBankID, " & _
                              " JDebAmt=case when TPayCollectBill.JBillType in (1501) then " & _
                              "                              case when TPayCollectAccGrid.JGridAmt <0 then -TPayCollectAccGrid.JGridAmt else 0 end " & _
                              "                           when TPayCollectBill.JBillType in (1507) then 0 " & _
                              "                          when TPayCollectBill.JBillType in (1502) then " & _
                              "                               case when TPayCollectAccGrid.JGridAmt <0 then 0 else TPayCollectAccGrid.JGridAmt end " & _
                              "                           when TPayCollectBill.JBillType in (1508) then TPayCollectAccGrid.JGridAmt end, " & _
                              "   JCreAmt=case when TPayCollectBill.JBillType in (1508) then 0 " & _
                              "                          when TPayCollectBill.JBillType in (1502) then " & _
                              "                               case when TPayCollectAccGrid.JGridAmt <0 then -TPayCollectAccGrid.JGridAmt else 0 end " & _
                              "                          when TPayCollectBill.JBillType in (1507) then TPayCollectAccGrid.JGridAmt " & _
                              "                          when TPayCollectBill.JBillType in (1501) then " & _
                              "                               case when TPayCollectAccGrid.JGridAmt >0 then TPayCollectAccGrid.JGridAmt else 0 end " & _
                              "                     end " & _
                              "from TPayCollectAccGrid " & _
                              "left outer join TPayCollectBill on TPayCollectBill.JID=TPayCollectAccGrid.JBillID " & _
                              Replace(sBillCondition, "JBankID", "TPayCollectAccGrid.JBankID") & " and TPayCollectBill.JUseID > = 0 and TPayCollectBill.JBillType in (1501,1507,1502,1508) "
        '应付费用单
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, JDebAmt=case JBillType when 1503 then 0 when 1504 then JBillAmt end, " & _
                              "JCreAmt=case JBillType when 1504 then 0 when 1503 then JBillAmt end " & _
                              "from TIncomeExpensesBill " & _
                              sBillCondition & " and JUseID > = 0 and JBillType in (1503 ,1504) and JBankID > 0 "
        '内部账户收支单
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, " & _
                              "JDebAmt=case when JOperType in (0,3) then 0 when JOperType=2 then JBillAmt end, " & _
                              "JCreAmt=case when JOperType=2 then 0 when JOperType in (0,3) then JBillAmt end " & _
                              "from TInOneAccBill " & _
                              sBillCondition & " and JUseID > = 0 and JBillType = 1601 and JOperType in (2,0,3) and JBankID > 0 "
        '分期收款业务流
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),TShiftClrBill.JBillDate, 102),'.','-')," & _
                              "TShiftRecordGrid.JBankID, JDebAmt=TShiftRecordGrid.JClrAmt, JCreAmt=0.0 " & _
                              "from TShiftRecordGrid " & _
                              "left outer join TShiftClrBill on TShiftClrBill.JID=TShiftRecordGrid.JShiftClrBillID " & _
                              Replace(sBillCondition, "JBankID", "TShiftRecordGrid.JBankID") & " and TShiftClrBill.JUseID > = 0"
        '预收单
        '订单扩展业务流
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),TOrderBill.JBillDate, 102),'.','-')," & _
                              "TPreCollect.JBankID, JDebAmt=TPreCollect.JPreCollectAmt, JCreAmt=0.0 " & _
                              "from TPreCollect " & _
                              "left outer join TOrderBill on TOrderBill.JID=TPreCollect.JBillID and TOrderBill.JBillType=TPreCollect.JBillType " & _
                               Replace(sBillCondition, "JBankID", "TPreCollect.JBankID") & " and TOrderBill.JUseID > = 0 and TPreCollect.JBankID >0 "
        '预付单
        '进货扩展业务流
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),TStockIOBill.JBillDate, 102),'.','-')," & _
                              "TPreCollect.JBankID, JDebAmt=TPreCollect.JPreCollectAmt, JCreAmt=0.0 " & _
                              "from TPreCollect " & _
                              "left outer join TStockIOBill on TStockIOBill.JID=TPreCollect.JBillID and TStockIOBill.JBillType=TPreCollect.JBillType " & _
                               Replace(sBillCondition, "JBankID", "TPreCollect.JBankID") & " and TStockIOBill.JUseID > = 0 and TPreCollect.JBankID >0 "

        ' In T-SQL the if governs only the drop index statement, so create index runs whether or
        ' not the index existed. The index covers the date and bank columns used by the grouping
        ' and join that follow.
        sSqlText = sSqlText & "if exists(select name from sysindexes where id=(select id from sysobjects where name = '" & sTableName & "_A') " & _
                              " and name='tmp_BillDateBankID') drop index " & sTableName & "_A.tmp_BillDateBankID " & _
                              "create index tmp_BillDateBankID on " & sTableName & "_A(JBillDate,JBankID) "
        ' The if again covers only the drop table. The select into _B runs unconditionally and
        ' sums _A per date and per the bank's TBank.JDeptID. Bank IDs missing from TBank collect
        ' under a null department.
        sSqlText = sSqlText & "if exists(select name from sysobjects where name='" & sTableName & "_B') " & _
                              " drop table " & sTableName & "_B select " & _
                              sTableName & "_A.JBillDate,TBank.JDeptID,JDebAmt=sum(" & sTableName & "_A.JDebAmt),JCreAmt=sum(" & sTableName & "_A.JCreAmt) " & _
                              "into " & sTableName & "_B from " & sTableName & "_A " & _
                              "left outer join TBank on TBank.JID=" & sTableName & "_A.JBankID group by " & _
                              sTableName & "_A.JBillDate,TBank.JDeptID "
        ' Indexes _B on the columns used by the left join that builds _C.
        sSqlText = sSqlText & "if exists(select name from sysindexes where id=(select id from sysobjects where name = '" & sTableName & "_B') " & _
                              " and name='tmp_BillDateDeptID') drop index " & sTableName & "_B.tmp_BillDateDeptID " & _
                              "create index tmp_BillDateDeptID on " & sTableName & "_B(JBillDate,JDeptID) "
        ' _A is no longer needed once _B holds the sums.
        sSqlText = sSqlText & "drop table " & sTableName & "_A "

        ' The comma join with TDepartment pairs every date present in _B with every department
        ' passing sDeptCondition, which must be a where clause or empty. The left join with isnull
        ' therefore gives each department a row on each date, with 0 where it had no movement.
        sSqlText = sSqlText & "if exists(select name from sysobjects where name='" & sTableName & "_C') " & _
                              " drop table " & sTableName & "_C " & _
                              "select " & _
                              "TDateDept.JBillDate,TDateDept.JDeptID,TDateDept.JDeptCode,TDateDept.JDeptName, JDebAmt=sum(isnull(" & sTableName & "_B.JDebAmt,0)),JCreAmt=sum(isnull(" & sTableName & "_B.JCreAmt,0)) into " & sTableName & "_C  " & _
                              "from  (select distinct " & sTableName & "_B.JBillDate,JDeptID=TDepartment.JID, JDeptCode=TDepartment.JClassCode,JDeptName=TDepartment.JClassName " & _
                              "from " & sTableName & "_B,TDepartment " & sDeptCondition & ") as TDateDept " & _
                              "left outer join " & sTableName & "_B on " & sTableName & "_B.JBillDate=TDateDept.JBillDate and " & _
                              sTableName & "_B.JDeptID=TDateDept.JDeptID " & _
                              "group by TDateDept.JBillDate,TDateDept.JDeptID,TDateDept.JDeptCode,TDateDept.JDeptName "

        ' Creates the index on _C over JBillDate and JDeptCode, the columns of the final order by.
        sSqlText = sSqlText & "if exists(select name from sysindexes where id=(select id from sysobjects where name = '" & sTableName & "_B') " & _
                              " and name='tmp_BillDateDeptCode') drop index " & sTableName & "_B.tmp_BillDateDeptCode " & _
                              "create index tmp_BillDateDeptCode on " & sTableName & "_C(JBillDate,JDeptCode) "
        ' _C now holds everything the final select needs, so _B is dropped.
        sSqlText = sSqlText & "drop table " & sTableName & "_B "

        ' JCurrentInAmt and JCurrentOutAmt carry the summed debits and credits. JOpenAmt and
        ' JEndAmt are returned as 0.0 in this result set.
        sSqlText = sSqlText & "select JBillDate,JDeptID,JDeptCode,JDeptName,JOpenAmt=0.0,JCurrentInAmt=JDebAmt, JCurrentOutAmt=JCreAmt,JEndAmt=0.0 " & _
                              " from " & sTableName & "_C  order by JBillDate,JDeptCode "
        ' _C is dropped in the same batch, so the caller receives only the result set above.
        sSqlText = sSqlText & "drop table " & sTableName & "_C "

        ' The result is one batch of many statements, meant to be executed as a whole and in this
        ' order.
        PGetFundDailyReport_Current = sSqlText
    End Function

    ''' <summary>
    ''' Returns a batch computing each department's opening balance for sBeginDay. The balance is
    ''' the VBankAccGather opening amount of the earliest year-month in the requested range, plus
    ''' the net movement from the first of sBeginDay's month up to the day before sBeginDay.
    ''' </summary>
    Public Function PGetFundDailyReport_Open(ByVal sTableName As String, ByVal sBeginDay As String, _
                                             ByVal sEndDay As String, ByVal sDeptCondition As String) As String
        Dim sCondition As String
        Dim sSqlText As String = Nothing
        Dim sBeginOfMonth As String
        Dim sBeginYearMonth As String
        Dim sEndYearMonth As String

        ' Assumes a yyyy-mm-dd string: keeping the first eight characters "yyyy-mm-" and adding
        ' "01" gives the first day of that month.
        sBeginOfMonth = Left(sBeginDay, 8) & "01"
        ' Takes characters 1-4 and 6-7, so "yyyy-mm-dd" becomes "yyyymm", comparable with
        ' JYear*100+JMonth below.
        sBeginYearMonth = Left(sBeginDay, 4) & Mid(sBeginDay, 6, 2)
        ' In the condition below, the lower bound is inclusive and sBeginDay is excluded. If
        ' sBeginDay is the first of a month the range is empty, _B stays empty and only the
        ' VBankAccGather part contributes. The department filter is rewritten from JID to JDeptID
        ' and from where to and, so it can be appended.
        sEndYearMonth = Left(sEndDay, 4) & Mid(sEndDay, 6, 2)
        '排除当期有发生的部门系列
        sCondition = " where JBillDate >='" & sBeginOfMonth & "' and JBillDate < '" & sBeginDay & "'" & Replace(Replace(sDeptCondition, "JID", "JDeptID"), "where", "and")

        ' Drops any leftover _A so that select into can recreate it.
        sSqlText = sSqlText & "if exists(select name from sysobjects where name='" & sTableName & "_A') drop table " & sTableName & "_A "
        ' Same debit and credit split as in the current-period report, but restricted to the days
        ' from the month start to before sBeginDay and to the departments in sDeptCondition.
        sSqlText = sSqlText & "select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, " & _
                              "JDebAmt=case when JOperationType in (2,4) then 0 " & _
                              "when JOperationType in (1,3) then JBillAmt end, " & _
                              "JCreAmt=case when JOperationType in (1,3) then 0 " & _
                              "when JOperationType in (2,4) then JBillAmt end " & _
                              "into " & sTableName & "_A " & _
                              "from TBankIOBill  " & sCondition & " and JUseID > = 0 and JOperationType in (1,3,2,4) "
        ' The two TBankTransBill inserts repeat only the date window, without the department
        ' filter, and write one debit row on the collecting bank and one credit row on the paying
        ' bank.
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID=JCollectBankID, " & _
                              "JDebAmt=JBillAmt,JCreAmt=0.0 from TBankTransBill " & _
                              " where JBillDate >='" & sBeginOfMonth & "' and JBillDate < '" & sBeginDay & "' and JUseID > = 0 and JBillType in (1506) and JCollectBankID > 0 "
        ' The paying side of a type 1506 transfer becomes a credit row.
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID=JPayBankID, " & _
                              "JDebAmt=0.0,JCreAmt=JBillAmt from TBankTransBill " & _
                              " where JBillDate >='" & sBeginOfMonth & "' and JBillDate < '" & sBeginDay & "' and JUseID > = 0 and JBillType in (1506) and JPayBankID > 0 "
        '银行账户收支单(和票据业务流 ) -> 货币资金日报表
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, JDebAmt=case when JBillType in (1501,1507) then 0 when JBillType in (1502,1508) then JClrAmt end, " & _
                              "JCreAmt=case when JBillType in (1502,1508) then 0 when JBillType in (1501,1507) then JClrAmt end " & _
                              "from TPayCollectBill " & _
                              sCondition & " and JUseID > = 0 and JBillType in (1501,1507,1502,1508) and JBankID > 0 "
        '应收付款单 -> 银行对账 有新的GridAndBill
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),TPayCollectBill.JBillDate, 102),'.','-')," & _
                              "TPayCollectAccGrid.JBankID, " & _
                              "JDebAmt=case when TPayCollectBill.JBillType in (1501,1507) then 0 " & _
                              "when TPayCollectBill.JBillType in (1502,1508) then TPayCollectAccGrid.JGridAmt end, " & _
                              "JCreAmt=case when TPayCollectBill.JBillType in (1502,1508) then 0 " & _
                              "when TPayCollectBill.JBillType in (1501,1507) then TPayCollectAccGrid.JGridAmt end " & _
                              "from TPayCollectAccGrid " & _
                              "left outer join TPayCollectBill on TPayCollectBill.JID = TPayCollectAccGrid.JBillID" & _
                              Replace(sCondition, "JBankID", "TPayCollectAccGrid.JBankID") & " and TPayCollectBill.JUseID > = 0 and TPayCollectBill.JBillType in (1501,1507,1502,1508) "
        '应收付费用单
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, JDebAmt=case JBillType when 1503 then 0 when 1504 then JBillAmt end, " & _
                              "JCreAmt=case JBillType when 1504 then 0 when 1503 then JBillAmt end " & _
                              "from TIncomeExpensesBill " & _
                              sCondition & " and JUseID > = 0 and JBillType in (1503 ,1504) and JBankID > 0 "
        '内部账户收支单
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, JDebAmt=case when JOperType in (0,3) then 0 when JOperType=2 then JBillAmt end, " & _
                              "JCreAmt=case when JOperType=2 then 0 when JOperType in (0,3) then JBillAmt end " & _
                              "from TInOneAccBill " & _
                              sCondition & " and JUseID > = 0 and JBillType = 1601 and JOperType in (2,0,3) and JBankID > 0 "
        '预收单 有新的GridAndBill
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, JDebAmt=TPreCollect.JPreCollectAmt, JCreAmt=0 " & _
                              "from TPreCollect " & _
                              "left outer join TOrderBill on TOrderBill.JID =TPreCollect.JBillID and TPreCollect.JBillType=1302 " & _
                               sCondition & " and TOrderBill.JUseID > = 0 and JBankID > 0 "
        '预付单 有新的GridAndBill
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "JBankID, JDebAmt=TPreCollect.JPreCollectAmt, JCreAmt=0 " & _
                              "from TPreCollect " & _
                              "left outer join TStockIOBill on TStockIOBill.JID =TPreCollect.JBillID and TPreCollect.JBillType=1201 " & _
                               sCondition & " and TStockIOBill.JUseID > = 0 and JBankID > 0 "
        '分期收款业务流
        sSqlText = sSqlText & "insert " & sTableName & "_A select " & _
                              "JBillDate=replace(CONVERT(char(12),JBillDate, 102),'.','-')," & _
                              "TShiftRecordGrid.JBankID, JDebAmt=TShiftRecordGrid.JClrAmt, JCreAmt=0 " & _
                              "from TShiftRecordGrid " & _
                              "left outer join TShiftClrBill on TShiftClrBill.JID=TShiftRecordGrid.JShiftClrBillID " & _
                              sCondition & " and TShiftClrBill.JUseID > = 0  "

        ' As in the current report, create index runs even when the existence check finds no index
        ' to drop.
        sSqlText = sSqlText & "if exists(select name from sysindexes where id=(select id from sysobjects where name = '" & sTableName & "_A') " & _
                              " and name='tmp_BillDateBankID') drop index " & sTableName & "_A.tmp_BillDateBankID " & _
                              "create index tmp_BillDateBankID on " & sTableName & "_A(JBillDate,JBankID) "
        ' Sums the staged rows per date and department. The final select only needs each
        ' department's net total, so dates are collapsed later.
        sSqlText = sSqlText & "if exists(select name from sysobjects where name='" & sTableName & "_B') " & _
                              " drop table " & sTableName & "_B select " & _
                              sTableName & "_A.JBillDate,TBank.JDeptID,JDebAmt=sum(" & sTableName & "_A.JDebAmt),JCreAmt=sum(" & sTableName & "_A.JCreAmt) " & _
                              "into " & sTableName & "_B from " & sTableName & "_A " & _
                              "left outer join TBank on TBank.JID=" & sTableName & "_A.JBankID group by " & _
                              sTableName & "_A.JBillDate,TBank.JDeptID "
        ' _A is dropped once its sums are in _B.
        sSqlText = sSqlText & "drop table " & sTableName & "_A "

        ' For each department, the inner min subquery picks the earliest year-month present in
        ' VBankAccGather between the two yyyymm bounds. That month's JOpenAmt values are summed,
        ' and the department's net JDebAmt-JCreAmt from _B is added. isnull makes a missing part
        ' count as 0; for example, an opening of 1000 with debits of 300 and credits of 100 gives
        ' 1200.
        sSqlText = sSqlText & "select JDeptID=JID,JDeptName=JClassName," & _
                              "JOpenAmt=(select isnull(sum(JOpenAmt),0) from VBankAccGather " & _
                              "where JYear*100+JMonth= (select min(JYear*100+JMonth) from VBankAccGather " & _
                              "where JYear*100+JMonth between " & sBeginYearMonth & " and " & sEndYearMonth & ") " & _
                              "and JDeptID=TDepartment.JID) " & _
                              "+(select isnull(sum(JDebAmt-JCreAmt),0) from " & sTableName & "_B " & _
                              " where JDeptID=TDepartment.JID) from TDepartment " & sDeptCondition
        ' _B is dropped after the final select, so only that result set reaches the caller.
        sSqlText = sSqlText & "drop table " & sTableName & "_B "

        PGetFundDailyReport_Open = sSqlText
    End Function
    '//部门经营分析
    Public Function PGetDeptManageAnalyseSqlText(ByVal sStockAccGatherTableName As String, ByRef sBillCondition As String, _
                                                 ByRef sDeptCondition As String, ByVal iEndYM As Integer) As String
        ' sBillCondition is applied to derived tables that expose JYear and JMonth computed from
        ' JBillDate. It must therefore be a where clause on those columns, since the bill-type
        ' filters are appended to it with and. sDeptCondition follows the last join and filters
        ' TDepartment rows.
        Dim sSqlText As String = Nothing

        ' The if covers only the drop. The select into then copies the filtered VStockAccGather
        ' rows into the named work table, which the per-department subqueries below read several
        ' times.
        sSqlText = " if exists(select * from sysobjects where name='" & sStockAccGatherTableName & "') drop table " & sStockAccGatherTableName & _
                   " select JYear,JMonth,JDeptID,JOpenAmt,JCurrentInAmt,JCurrentOutAmt,JStockAmt" & _
                   " into " & sStockAccGatherTableName & _
                   " from VStockAccGather " & sBillCondition

        ' One row per department, with each flow total left-joined in and defaulted to 0.0 when
        ' absent. JSingleGPPercent divides gross profit by sales only when sales are nonzero;
        ' sales of 200 with profit 50 give 0.25. JMoneyBalanceAmt subtracts outflow and stock
        ' intake from inflow. JOpenAmt takes the department's earliest year-month in the work
        ' table, and JStockAmt takes iEndYM.
        sSqlText = sSqlText & " select JDeptCode=TDepartment.JClassCode,JDeptName=TDepartment.JClassName," & _
                   "JSaleAmt=isnull(TSaleFlux.JSaleAmt,0.0), JCostAmt=isnull(TSaleFlux.JCostAmt,0.0)," & _
                   "JGPAmt=isnull(TSaleFlux.JGPAmt,0.0), JSingleGPPercent=case isnull(TSaleFlux.JSaleAmt,0.0) when 0 then 0.0 " & _
                   " else isnull(TSaleFlux.JGPAmt,0.0)/isnull(TSaleFlux.JSaleAmt,0.0) end, JMoneyInAmt=isnull(TMoneyInFlux.JMoneyInAmt,0.0)," & _
                   "JMoneyOutAmt=isnull(TMoneyOutFlux.JMoneyOutAmt,0.0), JMoneyStockInAmt=isnull(TStockFlux.JCurrentInAmt,0.0)," & _
                   "JMoneyBalanceAmt=isnull(TMoneyInFlux.JMoneyInAmt,0.0)-isnull(TMoneyOutFlux.JMoneyOutAmt,0.0)-isnull(TStockFlux.JCurrentInAmt,0.0), " & _
                   "JOpenAmt=isnull((select sum(JOpenAmt) from " & sStockAccGatherTableName & _
                   " where JDeptID= TDepartment.JID and JYear*100+JMonth = (select min(JYear*100+JMonth) from " & sStockAccGatherTableName & " where JDeptID = TDepartment.JID)),0.0)," & _
                   "JStockInAmt=isnull(TStockFlux.JCurrentInAmt,0.0),JStockOutAmt=isnull(TStockFlux.JCurrentOutAmt,0.0), " & _
                   "JStockBalanceAmt=isnull(TStockFlux.JCurrentInAmt,0.0)-isnull(TStockFlux.JCurrentOutAmt,0.0)," & _
                   "JStockAmt=isnull((select sum(JStockAmt) from " & sStockAccGatherTableName & _
                   " where JDeptID= TDepartment.JID and JYear*100+JMonth = " & iEndYM & " ),0.0) from TDepartment" & _
                   " left outer join " & _
                   " (select JDeptID,JSaleAmt=sum(JSaleAmt),JCostAmt=sum(JCostAmt),JGPAmt=sum(JGPAmt) " & _
                   " from (select JYear=year(JBillDate),JMonth=month(JBillDate),JBillType,JDeptID,JSaleAmt,JCostAmt,JGPAmt from VSaleAnalyse ) " & _
                   " as VSaleAnalyse " & sBillCondition & " and JBillType in (1201,1199,1402,1209) group by JDeptID) as TSaleFlux " & _
                   " on TSaleFlux.JDeptID=TDepartment.JID" & _
                   " left outer join " & _
                   " (select JDeptID,JMoneyInAmt=sum(JClrAmt) from (select JYear=year(JBillDate),JMonth=month(JBillDate)," & _
                   " JBillType,JUseID,JDeptID,JClrAmt from TPayCollectBill) " & _
                   " as TPayCollectBill " & sBillCondition & " and JBillType=1502 and JUseID>=0  group by JDeptID) as TMoneyInFlux " & _
                   " on TMoneyInFlux.JDeptID=TDepartment.JID" & _
                   " left outer join " & _
                   " (select JDeptID,JMoneyOutAmt=sum(JBillAmt) from (select JYear=year(JBillDate),JMonth=month(JBillDate)," & _
                   " JBillType,JUseID,JDeptID,JBillAmt from TIncomeExpensesBill) " & _
                   " as TIncomeExpensesBill " & sBillCondition & " and JBillType=1503 and JUseID>=0  group by JDeptID) as TMoneyOutFlux " & _
                   " on TMoneyOutFlux.JDeptID=TDepartment.JID" & _
                   " left outer join " & _
                   " (select JDeptID,JCurrentInAmt=sum(JCurrentInAmt),JCurrentOutAmt=sum(JCurrentOutAmt) from " & sStockAccGatherTableName & " group by JDeptID) as TStockFlux " & _
                   " on TStockFlux.JDeptID=TDepartment.JID " & sDeptCondition
        ' The work table exists only for this batch and is dropped after the select has produced
        ' its result.
        sSqlText = sSqlText & " drop table " & sStockAccGatherTableName
        ' The returned batch creates, reads and drops the work table, so it must be executed whole
        ' and in order.
        PGetDeptManageAnalyseSqlText = sSqlText
    End Function
End Class
