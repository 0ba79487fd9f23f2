''' <summary>
''' 导入用友（UF）导出的会计科目 Excel：匹配科目编码、名称、类型、余额方向；
''' 科目编码的长度须符合编码规则 sLevelArray（如 {"4","2","2"} 允许 4、6、8 位）。
''' </summary>
Public Class ImportUFAcc
    Inherits ImportExcel

    ''' <summary>
    ''' Each entry is one level's code length as text; the levels are summed in order to get the
    ''' allowed total lengths.
    ''' </summary>
    Public sLevelArray() As String    '各级编码长度

    Public Sub New()
        MyBase.New()
        Text = "导入用友科目"
    End Sub

    Protected Overrides Function PFieldList() As String(,)
        Return {{"JAccCode", "科目编码"}, {"JAccName", "科目名称"}, {"JClassName", "科目类型"}, {"JAccDirection", "余额方向"}}
    End Function

    Protected Overrides Function PKeyFields() As String()
        Return {"JAccCode", "JAccName"}
    End Function

    ''' <summary>列出编码长度不合编码规则的科目，有则不导入。</summary>
    Protected Overrides Function PCheckData() As Boolean
        Dim oLens As New List(Of Integer)
        Dim iLen As Integer = 0
        ' Running sums turn the level lengths into allowed total lengths. A level whose Val is
        ' zero, negative or not numeric adds nothing and is skipped, and a Nothing array counts as
        ' empty.
        For Each sLevel As String In If(sLevelArray, New String() {})
            If Val(sLevel) > 0 Then iLen += CInt(Val(sLevel)) : oLens.Add(iLen)
        Next
        ' With no usable level, every code is accepted.
        If oLens.Count = 0 Then Return True
        ' Codes are compared by exact character length against the allowed totals, and each
        ' failing code is listed once per row, joined with commas.
        Dim sBad As String = String.Join(",", oGoodDataSet.Tables(0).Rows.Cast(Of DataRow) _
            .Where(Function(r) Not oLens.Contains(CStr(r("JAccCode")).Length)).Select(Function(r) CStr(r("JAccCode"))))
        If sBad = "" Then Return True
        SystemShare.MsgShow.PShowMsgFrom("以下科目编码不符合编码规则 " & String.Join("-", sLevelArray) & "：", sBad)
        Return False
    End Function
End Class
