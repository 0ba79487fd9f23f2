''' <summary>
''' 选择 Excel 资料（30908）的模板名：列出该单据表（TBillInfo.JBillTable）中已有的 JExcelModel，
''' 双击或“确定”把所选名称放入 bExcelModel；取消时为空串。
''' </summary>
Public Class SelectExcelModel
    Inherits SystemShare.ImeForm

    ''' <summary>
    ''' The caller reads this after the form closes. An empty string means no template was chosen.
    ''' </summary>
    Public bExcelModel As String = ""    '所选的 Excel 模板名
    Private WithEvents lstModel As New ListBox
    Private WithEvents btnPOK As New Button With {.Text = "确定(&O)"}
    Private WithEvents btnPCancel As New Button With {.Text = "取消(&C)"}

    Public Sub New()
        Text = "Excel模板"
        Size = New Size(300, 360)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        lstModel.Dock = DockStyle.Fill
        Dim pnlBottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlBottom.Controls.AddRange(New Control() {btnPCancel, btnPOK})
        Controls.Add(lstModel) : Controls.Add(pnlBottom)
        AcceptButton = btnPOK : CancelButton = btnPCancel
    End Sub

    Private Sub SelectExcelModel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The bill table's name is read first and is then used as the table name in the next
        ' query.
        Dim oDS As DataSet = UISupportForm.objClientData.PRunSelectCmd("select JBillTable from TBillInfo where JID = 30908", True)
        ' If the bill row is missing or its name is null, the list stays empty, so OK does nothing
        ' and the result stays empty.
        If oDS Is Nothing OrElse oDS.Tables(0).Rows.Count = 0 OrElse IsDBNull(oDS.Tables(0).Rows(0)(0)) Then Return
        ' Null and empty names are left out, and duplicates collapse into one sorted entry each.
        oDS = UISupportForm.objClientData.PRunSelectCmd("select distinct JExcelModel from " & oDS.Tables(0).Rows(0)(0) & _
                                                         " where JExcelModel is not null and JExcelModel <> '' order by JExcelModel", True)
        If oDS Is Nothing Then Return
        For Each oRow As DataRow In oDS.Tables(0).Rows
            lstModel.Items.Add(oRow(0).ToString)
        Next
        ' The first entry is preselected so that Enter, through AcceptButton, picks it at once.
        If lstModel.Items.Count > 0 Then lstModel.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Double-clicking the list and clicking OK share this handler. With nothing selected, the form
    ''' stays open.
    ''' </summary>
    Private Sub btnPOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPOK.Click, lstModel.DoubleClick
        If lstModel.SelectedItem Is Nothing Then Return
        bExcelModel = lstModel.SelectedItem.ToString
        Close()
    End Sub

    Private Sub btnPCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPCancel.Click
        ' Cancel clears any earlier choice.
        bExcelModel = ""
        Close()
    End Sub
End Class
