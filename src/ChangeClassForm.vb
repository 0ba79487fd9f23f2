Imports ClientDataManage
Imports System
Imports SystemShare.SystemLogic


''' <summary>
''' Lets the user pick a class, by typing a class code or through a browse list, and then sets
''' JClassID on rows of a table the caller chooses. The caller fills sTableName and sAlterCondition
''' before showing the form and reads bFormRet afterwards. Both ways of picking set iClassID and put
''' the class name in the text box. OK refuses to run while iClassID is 0.
''' </summary>
Public Class ChangeClassForm
    Inherits UIBrowseForm

    ''' <summary>
    ''' Set to True only after the update succeeds, and set to False when the update fails.
    ''' </summary>
    Public bFormRet As Boolean         '窗体的返回值，由调用者处理
    ''' <summary>
    ''' Appended directly after the class ID in the update statement, so it must begin with a space
    ''' and its own clause, e.g. " where JID = 5".
    ''' </summary>
    Public sAlterCondition As String   '调用时传入的修改条件
    Public sTableName As String        '传入的操作表名

    Private oCurDataset As DataSet     '数据库操作返回的结果集
    Private iClassID As Integer        '类ID
    ''' <summary>
    ''' Holds the last text left in the box by a lookup, so leaving an unchanged box runs no second
    ''' query.
    ''' </summary>
    Private sTextTemp As String = Nothing '用于记录文本框的值

    Private Sub ChangeClassForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtClassName.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            ' Zero means no class has been resolved yet; a failed lookup also sets it back to 0.
            If Me.iClassID = 0 Then
                Me.objMsg.PMsgIDFromXml(60611)
                Exit Sub
            End If

            Dim sSql As String
            sSql = "update " & Me.sTableName & " set JClassID = " & Me.iClassID & Me.sAlterCondition

            If Me.objClientData.PRunSelectCmdNoReturn(sSql) = True Then
                Me.objMsg.PMsgIDFromXml(60612)
                Me.bFormRet = True
                ' The form closes only on success; after a failure it stays open for another try.
                Me.Close()
            Else
                Me.objMsg.PMsgIDFromXml(60613)
                Me.bFormRet = False
            End If
        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnClassName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClassName.Click

        Try
            Me.oBasicDataListForm = New BasicDataListForm
            Me.PUseBrowseForm(Me.oBasicDataListForm, Me.iFunctionID, 0)
            Me.oRecRow = Me.oBasicDataListForm.oReturnRow
            ' Nothing means the browse list returned no row, so the current class is kept.
            If Me.oRecRow IsNot Nothing Then
                Me.iClassID = CInt(oRecRow("JID"))
                Me.txtClassName.Text = CStr(oRecRow("JClassName"))
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If
        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message)
        End Try

    End Sub

    Private Sub txtClassName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClassName.Leave
        Try
            ' For example, code "A01" resolves to the name "Maths", and "Maths" is remembered, so
            ' leaving the box again does not look up "Maths" as a code.
            If Me.txtClassName.Text = "" Or Me.txtClassName.Text = Me.sTextTemp Then
                Exit Sub
            End If

            Me.oCurDataset = Me.objClientData.PSelect("TBasicsort", _
                            " Where JFunctionID = " & Me.iFunctionID & " and JClassCode = '" & Replace(Trim(Me.txtClassName.Text), "'", "''") & "'", True)
            If PDSHasRows(Me.oCurDataset) Then
                Me.iClassID = CInt(Me.oCurDataset.Tables(0).Rows(0).Item("JID"))
                Me.txtClassName.Text = CStr(Me.oCurDataset.Tables(0).Rows(0).Item("JClassName"))
            Else
                Me.objMsg.PMsgIDFromXml(60614)
                Me.iClassID = 0
                Me.txtClassName.Text = ""
                Me.txtClassName.Focus()
            End If

            Me.sTextTemp = Me.txtClassName.Text
        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message)
        End Try
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter acts as Tab, Alt+O runs OK and Escape closes; other keys go to the base handling.
        Select Case keyData
            Case System.Windows.Forms.Keys.Enter
                System.Windows.Forms.SendKeys.Send("{TAB}")
                Return True
            Case Keys.O Or Keys.Alt
                btnOK_Click(Nothing, Nothing)
                Return True
            Case Keys.Escape
                Me.Close()
                Return True
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

End Class
