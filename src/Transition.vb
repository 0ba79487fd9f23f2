' Converts numbers for reports. YYYYMM integers are split into year and month to count or add
' months, a column index becomes a letter code, and a decimal amount becomes a Chinese uppercase
' money string. The money text is built digit by digit through PTransSingleToChn and PValueUnit,
' and its zero runs are then repaired by replacements in a fixed order.
Option Strict Off
Option Explicit On 
Public Class Transition
    '*******************************************
    '函数名称：PComputeYMBalance
    '使用说明：求两个年月的相关月份
    '参数说明：IN    iFirstYM    开始日期
    '参数说明：IN    iLastYM     结束日期
    '返 回 值：相差的月数
    '*******************************************
    Public Function PComputeYMBalance(ByVal iFirstYM As Integer, ByVal iLastYM As Integer) As Integer
        Dim iFirstY As Integer
        Dim iFirstM As Integer
        Dim iLastY As Integer
        Dim iLastM As Integer
        Dim tempYMBalance As Integer
        iFirstY = Int(iFirstYM / 100)
        iFirstM = iFirstYM - iFirstY * 100
        iLastY = Int(iLastYM / 100)
        iLastM = iLastYM - iLastY * 100
        ' The year is the hundreds part and the month the remainder. For 202311 to 202402 this
        ' gives 12*1 + (2-11) = 3, and a later start gives a negative count.
        tempYMBalance = (iLastY - iFirstY) * 12 + (iLastM - iFirstM)
        PComputeYMBalance = tempYMBalance
    End Function

    '*******************************************
    '函数名称：PComputeLastYM
    '使用说明：求相关后的年月
    '参数说明：IN    iFirstYM    开始日期（YYYYMM）
    '参数说明：IN    iMonths     相关月数
    '返 回 值：结果日期（YYYYMM）
    '*******************************************
    Public Function PComputeLastYM(ByVal iFirstYM As Integer, ByVal iMonths As Integer) As Integer

        Dim iFirstY As Integer
        Dim iFirstM As Integer
        Dim iLastY As Integer
        Dim iLastM As Integer
        Dim iLastYM As Integer
        iFirstY = Int(iFirstYM / 100)
        iFirstM = iFirstYM - iFirstY * 100
        ' The month sum carries into the year by twelves: 202311 plus 3 gives a sum of 14, year
        ' 2024 and month 2, so 202402.
        iLastY = iFirstY + Int((iFirstM + iMonths) / 12)
        iLastM = (iFirstM + iMonths) Mod 12
        ' A sum that is a multiple of 12 gives month 0, meaning December of the year before:
        ' 202310 plus 2 becomes 202312.
        If iLastM = 0 Then
            iLastY = iLastY - 1
            iLastM = 12
        End If
        iLastYM = iLastY * 100 + iLastM

        PComputeLastYM = iLastYM

    End Function
    '*******************************************
    '函数名称：PCountDSNotEmptyCaptionNum
    '使用说明：统计Dataset中不为空的标题数量
    '参数说明：IN       oDataSet   数据集
    '返 回 值：不为空的标题数量
    '*******************************************
    Public Function PCountDSNotEmptyCaptionNum(ByVal oDataSet As DataSet) As Integer
        Dim icCol As Integer
        Dim icNotEmptyColNum As Integer
        ' Only Tables(0) is read, and columns with an empty Caption are not counted.
        For icCol = 0 To oDataSet.Tables(0).Columns.Count - 1
            If oDataSet.Tables(0).Columns(icCol).Caption <> "" Then
                icNotEmptyColNum = icNotEmptyColNum + 1
            End If
        Next icCol
        PCountDSNotEmptyCaptionNum = icNotEmptyColNum
    End Function
    '*******************************************
    '函数名称：PTransNumToABC
    '使用说明：序数转换成字母函数
    '*******************************************
    Public Function PTransNumToABC(ByVal iNumber As Integer) As String
        Dim iWord1 As Integer
        Dim iWord2 As Integer
        Dim sChar As String
        ' The number is read as 1-based base 26 with no zero digit: 1 gives A, 26 gives Z, 27
        ' gives AA and 52 gives AZ. A remainder of 0 becomes Z by borrowing one from the leading
        ' letter.
        iWord1 = iNumber Mod 26
        iWord2 = (iNumber - iWord1) / 26
        If iWord1 = 0 Then
            iWord2 = iWord2 - 1
            iWord1 = 26
        End If

        If iWord2 > 0 Then
            sChar = Chr(iWord2 + 64)
        End If

        sChar = sChar & Chr(iWord1 + 64)

        PTransNumToABC = sChar
    End Function
    '**************************************************
    '过程名称：PTransDecimalToChn
    '参数说明：IN       iValue            numeric 数字
    '返回值  ：汉字金额
    '功能描述：将数值转换成汉字人民币金额
    '**************************************************
    Function PTransDecimalToChn(ByVal iValue As Decimal) As String
        Dim iChars, iPlace, iShang As Integer
        Dim dNumberAfter, iNumber As Decimal
        Dim iValueBefore As Long
        Dim tt As Integer
        Dim temp As String

        ' The sign is set aside and comes back as 负 at the end. The integer part is cut at the
        ' dot, and the fraction is truncated to two places, so 1234.567 gives 1234 and 0.56.
        iNumber = Math.Abs(iValue)
        If iNumber.ToString().IndexOf(".") > 0 Then
            iValueBefore = CLng(iNumber.ToString.Substring(0, iNumber.ToString().IndexOf(".")))
        Else
            iValueBefore = CLng(iNumber)
        End If
        dNumberAfter = Int((iNumber - Int(iNumber)) * 100) / 100

        tt = Len(iValueBefore.ToString())
        ' The loop walks the digits from the highest place down, with iPlace counting 1 at the
        ' units. Taking off the previous digit times 10^iPlace leaves the rest, so 1234 builds
        ' 壹仟贰佰叁拾肆元.
        For iChars = 1 To tt
            iPlace = tt - iChars + 1
            iNumber = (iNumber - iShang * 10 ^ iPlace)
            iShang = Int(iNumber / (10 ^ (iPlace - 1)))
            If iChars < Len(iValueBefore.ToString()) Then
                ' The Substring is the next digit. A zero followed by another zero writes nothing,
                ' so zero runs collapse to a single 零.
                If iValueBefore.ToString().Substring(iChars, 1) = 0 And iShang = 0 Then '无零读，有零填
                    Continue For
                End If
                If iShang > 0 Then
                    temp = temp & PTransSingleToChn(iShang) & PValueUnit(iPlace)
                    ' When zeros follow above the 万 place, the 万 or 亿 they would carry is added
                    ' here. For example, 100000 gives 壹拾万.
                    If iValueBefore.ToString().Substring(iChars, 1) = 0 And iPlace > 5 Then
                        Select Case iPlace
                            Case 6, 10 '拾/拾亿
                                temp = temp & PValueUnit(iPlace - 1)
                            Case 7, 11 '佰亿
                                If iValueBefore.ToString().Substring(iChars, 1) = 0 And _
                                    iValueBefore.ToString().Substring(iChars + 1, 1) = 0 Then
                                    temp = temp & PValueUnit(iPlace - 2)
                                End If
                            Case 8, 12 '仟亿
                                If iValueBefore.ToString().Substring(iChars + 1, 1) = 0 And _
                                    iValueBefore.ToString().Substring(iChars + 2, 1) = 0 And _
                                    iValueBefore.ToString().Substring(iChars, 1) = 0 Then
                                    temp = temp & PValueUnit(iPlace - 3)
                                End If
                        End Select
                    End If
                Else
                    temp = temp & "零"
                End If
            Else
                ' The units digit always writes 元, even when it is zero.
                temp = temp & PTransSingleToChn(iShang) & PValueUnit(iPlace)
            End If
        Next iChars
        temp = temp.Replace("元零", "元")

        '得到小数点后两位转换
        iShang = 0
        ' Two passes give the 角 and 分 digits: 0.56 yields 5, then 6 after 0.5 is subtracted.
        For iPlace = -1 To -2 Step -1
            dNumberAfter = dNumberAfter - Math.Round((iShang * Math.Pow(10, iPlace + 1)), 2)
            iShang = Int(Math.Round((dNumberAfter / 10 ^ iPlace), -iPlace))
            temp = temp & PTransSingleToChn(iShang) & PValueUnit(iPlace)
        Next iPlace
        If iValue < 0 Then
            temp = "负" & temp
        End If
        ' The order of these replacements matters. For 100 the text 壹佰零元零角零分 becomes 壹佰元零零角零分,
        ' then 壹佰元零整, and finally 壹佰元整.
        If Not (temp.StartsWith("零元") OrElse temp.StartsWith("负零元")) Then
            temp = temp.Replace("零元", "元零")
        End If
        temp = temp.Replace("零角零分", "整")
        temp = temp.Replace("零整", "整")
        temp = temp.Replace("零分", "整")
        temp = temp.Replace("零角", "零")
        temp = temp.Replace("零零", "零")
        PTransDecimalToChn = temp
    End Function

    '**************************************************
    '过程名称：PTransSingleToChn
    '参数说明：IN       iSingleNumber       integer
    '返回值  ：汉字
    '功能描述：将数字（INTEGER）转换成汉字
    '**************************************************
    Private Function PTransSingleToChn(ByVal iSingleNumber As Integer) As String
        Dim chinese As String
        Select Case iSingleNumber
            Case 0
                chinese = "零"
            Case 1
                chinese = "壹"
            Case 2
                chinese = "贰"
            Case 3
                chinese = "叁"
            Case 4
                chinese = "肆"
            Case 5
                chinese = "伍"
            Case 6
                chinese = "陆"
            Case 7
                chinese = "柒"
            Case 8
                chinese = "捌"
            Case 9
                chinese = "玖"
        End Select
        Return chinese
    End Function

    '**************************************************
    '过程名称：PValueUnit
    '参数说明：IN       iPlaceNumber    数位
    '返回值  ：数位汉字
    '功能描述：获取iPlaceNumber的单位
    '**************************************************
    Private Function PValueUnit(ByVal iPlaceNumber As Integer) As String
        Dim chinese As String
        ' Places 6 to 8 and 10 to 12 repeat 拾, 佰 and 仟 below 万 and 亿, and places -1 and -2 are 角
        ' and 分.
        Select Case iPlaceNumber
            Case 1
                chinese = "元"
            Case 2
                chinese = "拾"
            Case 3
                chinese = "佰"
            Case 4
                chinese = "仟"
            Case 5
                chinese = "万"
            Case 6, 10
                chinese = "拾"
            Case 7, 11
                chinese = "佰"
            Case 8, 12
                chinese = "仟"
            Case 9
                chinese = "亿"
            Case -1
                chinese = "角"
            Case -2
                chinese = "分"
        End Select
        Return chinese
    End Function
End Class
