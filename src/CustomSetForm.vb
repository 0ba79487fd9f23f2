' Lets the user give a custom name to each of a fixed list of system labels for the current
' function ID, kept in an XML file beside the executable. On load it builds one row per label and
' fills in names already saved in the file. It then binds the grid to those rows. listDataset
' holds what the grid edits, while objDataSet holds the whole file, which may include other
' function IDs. Confirming merges the edits into objDataSet and writes the file; cancelling writes
' nothing.
Imports ClientDataManage

Public Class CustomSetForm
    Private sRowStr() As String = {"单据名称", "机构", "电话", "地址"}
    Private sColStr() As String = {"JFunctionID", "JSystemName", "JCustomName"}
    Private sXmlFileAndPath As String = Application.StartupPath + "\" + "CCustomSet.xml"

    Private Sub CustomSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must be set before both calls: it names the table built next, and the grid binds by that
        ' same name.
        sVTableName = "TCustomSet"
        PSeleListDataSet()
        PBindFlexGrid()
    End Sub

    Private Sub PSeleListDataSet()
        Dim objTable As New DataTable
        Dim dtrList, dtrXml As DataRow
        Dim drArray() As DataRow
        Dim i As Integer

        For i = 0 To sColStr.Length - 1
            objTable.Columns.Add(New DataColumn(sColStr(i), Type.GetType("System.String")))
        Next
        objTable.TableName = sVTableName
        listDataset = New DataSet
        listDataset.Tables.Add(objTable)
        For i = 0 To sRowStr.Length - 1
            dtrList = listDataset.Tables(0).NewRow
            dtrList("JFunctionID") = iFunctionID
            dtrList("JSystemName") = sRowStr(i)
            dtrList("JCustomName") = ""
            listDataset.Tables(0).Rows.Add(dtrList)
        Next

        If System.IO.File.Exists(sXmlFileAndPath) = True Then
            objDataSet = objClientData.PReadXmlData(sXmlFileAndPath)
            For Each dtrList In listDataset.Tables(0).Rows()
                ' Matches on function ID and system name together, so the same label under another
                ' function keeps its own name; only the first match is used.
                drArray = objDataSet.Tables(0).Select("JFunctionID ='" & dtrList.Item("JFunctionID") & "' and JSystemName ='" & dtrList.Item("JSystemName") & "'")
                If drArray.Length > 0 Then
                    dtrList.Item("JCustomName") = drArray(0).Item("JCustomName")
                Else
                    ' Labels missing from the file get an empty entry, so objDataSet covers every
                    ' label for this function.
                    dtrXml = objDataSet.Tables(0).NewRow
                    dtrXml("JFunctionID") = dtrList.Item("JFunctionID")
                    dtrXml("JSystemName") = dtrList.Item("JSystemName")
                    dtrXml("JCustomName") = dtrList.Item("JCustomName")
                    objDataSet.Tables(0).Rows.Add(dtrXml)
                End If
            Next
        Else
            ' Clone copies only the schema; Merge then adds the default rows.
            objDataSet = listDataset.Clone
            objDataSet.Merge(listDataset)
        End If

    End Sub


    Private Sub PSaveXml()
        ' Keying both tables on function ID plus system name makes Merge update matching rows
        ' instead of appending. For example, file row (5, 机构, "A") edited to "B" becomes "B". With
        ' preserveChanges False, the grid values win.
        objDataSet.Tables(0).PrimaryKey = New DataColumn() {objDataSet.Tables(0).Columns("JFunctionID"), objDataSet.Tables(0).Columns("JSystemName")}
        listDataset.Tables(0).PrimaryKey = New DataColumn() {listDataset.Tables(0).Columns("JFunctionID"), listDataset.Tables(0).Columns("JSystemName")}
        objDataSet.Merge(listDataset, False, MissingSchemaAction.Ignore)
        objClientData.PUpdateAndCreateXml(objDataSet, sXmlFileAndPath)
    End Sub


    Private Sub PBindFlexGrid()
        Dim objColumn As DataColumn
        flgCustomSet.SetDataBinding(listDataset, sVTableName)
        For Each objColumn In listDataset.Tables(0).Columns
            Select Case objColumn.ColumnName
                Case "JSystemName"
                    flgCustomSet.Cols(objColumn.ColumnName).Caption = "系统名称"
                    flgCustomSet.Cols(objColumn.ColumnName).Width = 120
                    flgCustomSet.Cols(objColumn.ColumnName).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    flgCustomSet.Cols(objColumn.ColumnName).AllowEditing = False
                Case "JCustomName"
                    flgCustomSet.Cols(objColumn.ColumnName).Caption = "自定义名称"
                    flgCustomSet.Cols(objColumn.ColumnName).Width = 250
                    flgCustomSet.Cols(objColumn.ColumnName).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Case Else
                    ' Only JFunctionID reaches this branch, so it stays hidden.
                    flgCustomSet.Cols(objColumn.ColumnName).Visible = False
            End Select

        Next

    End Sub

    Private Sub btnSure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSure.Click
        PSaveXml()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Grid edits in listDataset are discarded and the file is left as it was.
        Me.Close()
    End Sub

End Class
