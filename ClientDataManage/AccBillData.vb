''' <summary>Helpers for accounting vouchers: account names, auxiliary text, column defaults.</summary>
Public Class AccBillData
    Private oData As ClientData

    Private Function PData() As ClientData
        If oData Is Nothing Then oData = New ClientData
        Return oData
    End Function

    ''' <summary>The account's full name, its parents' names first: "资产-现金".</summary>
    Public Function PGetAccNameString(ByVal iAccID As Integer) As String
        Dim sName = "", iID = iAccID
        For i = 1 To 20
            Dim ds = PData.PQuery("select JAccName,JParentID from TAccount where JID=@p0", iID)
            If ds Is Nothing OrElse ds.Tables(0).Rows.Count = 0 Then Exit For
            sName = ds.Tables(0).Rows(0)("JAccName") & If(sName = "", "", "-" & sName)
            iID = ds.Tables(0).Rows(0)("JParentID")
            If iID <= 0 Then Exit For
        Next
        Return sName
    End Function

    ''' <summary>The voucher line's auxiliary items (partner, department, employee, item) as "(a/b)".</summary>
    Public Function PGetAuxString(ByVal oRow As DataRow) As String
        Dim l As New List(Of String)
        For Each s In {"JSupClientName", "JDeptName", "JEmpName", "JItemName"}
            If oRow.Table.Columns.Contains(s) AndAlso Not IsDBNull(oRow(s)) AndAlso CStr(oRow(s)) <> "" Then l.Add(oRow(s))
        Next
        Return If(l.Count = 0, "", "(" & String.Join("/", l) & ")")
    End Function

    ''' <summary>New rows of the table get 0 in number columns and "" in text columns instead of DBNull.</summary>
    Public Sub PSetColDefaultValue(ByVal oTable As DataTable)
        For Each c As DataColumn In oTable.Columns
            If c.AutoIncrement Then Continue For
            If c.DataType Is GetType(String) Then
                c.DefaultValue = ""
            ElseIf {GetType(Integer), GetType(Long), GetType(Decimal), GetType(Double), GetType(Short), GetType(Single), GetType(SByte)}.Contains(c.DataType) Then
                c.DefaultValue = Convert.ChangeType(0, c.DataType)
            End If
        Next
    End Sub
End Class
