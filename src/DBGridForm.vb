Imports ClientDataManage.ClientData

Public Class DBGridForm
    Inherits UIBrowseForm

#Region "构造函数"


#End Region

#Region "添加自定义代码"

#End Region

#Region "全局变量"

    ''' <summary>
    ''' Selects the table and filter that Load queries; only 30680 is handled, so any other value
    ''' leaves sVTableName and sCondition as they were.
    ''' </summary>
    Public iChID As Integer '选用数据FormID
    Private oSeleChooseDS As DataSet
    Private sColCode As String '选用数据Code
    Private sColName As String '选用数据Name
    Private sCondition As String '条件
#End Region

#Region "窗体事件"

    Private Sub DBGridForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sys As New SystemShare.SystemPara

        ' When the shared iVerID equals 10, the form caption is replaced before any data is
        ' loaded.
        If SystemShare.SystemPara.iVerID = 10 Then
            Me.Text = "会员"

        End If

        Select Case iChID
            Case 30680 '会员卡
                sVTableName = "TMemberCard"
                sCondition = " where JStateID=3"
        End Select

        ' Only the four columns JID, JEmpCode, JEmpName and JMobileNumber are fetched, and
        ' PSetFlexGridCol runs after binding because it looks grid columns up by these DataSet
        ' column names.
        oSeleChooseDS = objClientData.PSelectByFields(sVTableName, " JID,JEmpCode,JEmpName,JMobileNumber ", sCondition, True)
        tdbgSeleData.DataSource = oSeleChooseDS.Tables(0)
        PSetFlexGridCol()

    End Sub

    Private Sub PSetFlexGridCol()
        '********************************************************************
        '设置列头
        '********************************************************************

        tdbgSeleData.HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        ' JID is hidden rather than left out, so PSeleCurRow can still read it from the current
        ' grid row.
        For Each Datacol As DataColumn In oSeleChooseDS.Tables(0).Columns
            Select Case Datacol.ColumnName
                Case "JID"
                    tdbgSeleData.Splits(0).DisplayColumns(Datacol.ColumnName).Visible = False
                    tdbgSeleData.Columns(Datacol.ColumnName).Caption = "ID"

                Case "JEmpCode"
                    tdbgSeleData.Columns(Datacol.ColumnName).Caption = "卡号"

                Case "JEmpName"
                    tdbgSeleData.Columns(Datacol.ColumnName).Caption = "姓名"
                Case "JMobileNumber"
                    tdbgSeleData.Columns(Datacol.ColumnName).Caption = "手机号码"

            End Select
        Next
    End Sub

    Private Sub PBindFlexGrid()
        tdbgSeleData.SetDataBinding(oSeleChooseDS, sVTableName)
    End Sub

    Private Sub tdbgSeleData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdbgSeleData.DoubleClick
        PSeleCurRow()
    End Sub

    Private Sub PSeleCurRow()
        Dim iRow As Integer = tdbgSeleData.Row
        Dim sID As String
        Dim rows() As DataRow
        ' A current row outside 0 to RowCount-1, such as -1 when nothing is selected, ends the
        ' call without choosing anything.
        If iRow < 0 OrElse iRow >= tdbgSeleData.RowCount Then Exit Sub
        sID = CStr(tdbgSeleData.Item(iRow, "JID"))

        If Not sID Is Nothing AndAlso Not sID Is DBNull.Value AndAlso sID <> String.Empty AndAlso oSeleChooseDS.Tables.Count > 0 AndAlso oSeleChooseDS.Tables(0).Rows.Count > 0 Then
            ' The ID text is placed straight into a DataTable filter; JID 15 gives "JID = 15",
            ' which is matched against the loaded table rather than the grid.
            rows = oSeleChooseDS.Tables(0).Select("JID = " & sID)
            If rows.Length > 0 Then
                ' The first matching row is handed back through oReturnRow and the form closes;
                ' with no match the form stays open.
                oReturnRow = rows(0)
                Me.Close()
            End If
        End If
    End Sub

#End Region

#Region "过程函数"

#End Region

End Class
