' Collects print options before a print runs: all pages or a page range, the printer, and, for
' some function IDs, a print format index. The caller sets bPageBound and iFuncID before the form
' loads, because Load reads them to enable the range group and to decide whether the format
' selector is shown. After the form closes, the caller reads bIsCarryOut. Only when it is True do
' the page bounds, iPageBoundMethod, iFormatID and sPrinterName hold the user's choice.
Option Strict Off
Option Explicit On

Imports ClientDataManage

Public Class frmPrintSetup
    Inherits SystemShare.ImeForm

#Region "定义变量"
    Public iBeginPageNum As Integer
    Public iEndPageNum As Integer
    Public iPageBoundMethod As Integer
    Public bIsCarryOut As Boolean
    Public iFormatID As Integer
    Public iFuncID As Integer
    Public sPrinterName As String
    Public bPageBound As Boolean = True
    ''' <summary>
    ''' The first character of the version ID, as a number. For example, a version ID of 612 gives
    ''' 6. PGetFormatID shows the format selector only when this is 6.
    ''' </summary>
    Private iTradeVer As Integer = CInt(Strings.Left(CStr(SystemShare.SystemPara.iVerID), 1))
    Private objClientData As ClientDataManage.ClientData
#End Region

#Region "窗体事件"
    Private Sub frmPrintSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '默认为“全部”
        rdbAll.Checked = True

        '当结果大于过大时打印时效果不是太好，故加以限制
        grbPageBound.Enabled = bPageBound

        '显示可用的打印机
        PShowPrinter()

        '获取格式
        PGetFormatID()

    End Sub

    Private Sub rdbPageNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPageNumber.CheckedChanged
        If rdbPageNumber.Checked = True Then
            ' A value of 1 means a page range and 0 means all pages. btnPOk_Click branches on this
            ' value. Typing in txtPageNumber checks this radio button, so typing a range also
            ' switches to range mode.
            iPageBoundMethod = 1
            txtPageNumber.Focus()
        Else
            iPageBoundMethod = 0
        End If
    End Sub

    Private Sub btnPOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPOk.Click
        Select Case iPageBoundMethod
            Case 0 '全部
                bIsCarryOut = True
                Me.Close()

            Case 1 '页码范围
                If PValidPageBound() = True Then
                    bIsCarryOut = True
                    Me.Close()
                Else
                    ' An invalid range keeps the dialog open, shows message 60323 and returns
                    ' focus to the text box so the user can correct it.
                    bIsCarryOut = False

                    Dim objMsgShow As New SystemShare.MsgShow
                    objMsgShow.PMsgIDFromXml(60323)

                    txtPageNumber.Focus()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Accepts "a-b" or a single "a" and fills iBeginPageNum and iEndPageNum. Bounds given in
    ''' reverse are swapped, so "9-3" gives 3 to 9. A single "5" gives 5 to 5. "3-" fails because
    ''' the empty part is not numeric. "1-2-3" fails because it splits into three parts. Blank text
    ''' fails the numeric test.
    ''' </summary>
    Private Function PValidPageBound() As Boolean
        Dim blIsRight As Boolean = True
        Dim decBeginNum, decEndNum As Decimal
        Dim arrSplit() As String

        arrSplit = Split(txtPageNumber.Text, "-")
        If arrSplit.Length = 2 Then '两端均有数值
            If IsNumeric(Trim(arrSplit(0))) = True And IsNumeric(Trim(arrSplit(1))) = True Then
                decBeginNum = CDec(Trim(arrSplit(0)))
                decEndNum = CDec(Trim(arrSplit(1)))
                ' The Int comparison rejects fractions such as 2.5. The range checks keep the CInt
                ' calls below from overflowing.
                If Int(decBeginNum) = decBeginNum And Int(decEndNum) = decEndNum _
                    AndAlso decBeginNum >= Integer.MinValue AndAlso decBeginNum <= Integer.MaxValue _
                    AndAlso decEndNum >= Integer.MinValue AndAlso decEndNum <= Integer.MaxValue Then
                    If decBeginNum < decEndNum Then
                        iBeginPageNum = CInt(decBeginNum)
                        iEndPageNum = CInt(decEndNum)
                    Else
                        iBeginPageNum = CInt(decEndNum)
                        iEndPageNum = CInt(decBeginNum)
                    End If
                Else
                    blIsRight = False
                End If
            Else
                blIsRight = False
            End If
        ElseIf arrSplit.Length = 1 Then '一端有数值
            If IsNumeric(Trim(arrSplit(0))) = True Then
                decBeginNum = CDec(Trim(arrSplit(0)))
                If Int(decBeginNum) = decBeginNum _
                    AndAlso decBeginNum >= Integer.MinValue AndAlso decBeginNum <= Integer.MaxValue Then
                    iBeginPageNum = CInt(decBeginNum)
                    iEndPageNum = CInt(decBeginNum)
                Else
                    blIsRight = False
                End If
            Else
                blIsRight = False
            End If
        Else
            blIsRight = False
        End If

        Return blIsRight
    End Function

    Private Sub btnPCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCancel.Click
        bIsCarryOut = False
        Me.Close()
    End Sub

    Private Sub frmPrintSetup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtPageNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPageNumber.TextChanged
        rdbPageNumber.Checked = True
    End Sub
#End Region

#Region "其他事件"
    Private Sub cmbJFormatID_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbJFormatID.SelectedIndexChanged
        ' The combo index is used as the format ID, the same numbering as the JFormatID value that
        ' PGetFormatID loads into SelectedIndex.
        iFormatID = cmbJFormatID.SelectedIndex
    End Sub
#End Region

    Private Sub PGetFormatID()
        ' The selector stays only for version 6 and function IDs from 1 to 1999. Hundreds groups
        ' 15 and 16 are hidden: for example, 1503 gives Int(15.03) = 15, so it is hidden.
        ' Functions 1403, 1407 and 1207 are hidden too.
        If iTradeVer = 6 And iFuncID < 2000 And iFuncID > 0 Then
            Dim iFlag As Double = Int(iFuncID / 100)
            If iFlag = 15 OrElse iFlag = 16 Then
                PUnVisibleFormatID()
                Exit Sub
            End If
            Select Case iFuncID
                Case 1403, 1407, 1207
                    PUnVisibleFormatID()
                    Exit Sub
                Case Else
                    objClientData = New ClientData
                    ' Looks up the stored format for this function. The first row sets both the
                    ' field and the combo. With no rows, both keep their defaults.
                    Dim ds As DataSet = objClientData.PSelectByFields("TBodyLocation", "JFormatID", " where JFunctionID = " + iFuncID.ToString, True)
                    If ds.Tables(0).Rows.Count > 0 Then
                        iFormatID = CInt(ds.Tables(0).Rows(0)("JFormatID"))
                        cmbJFormatID.SelectedIndex = CInt(ds.Tables(0).Rows(0)("JFormatID"))
                    End If
            End Select
        Else
            PUnVisibleFormatID()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' 隐藏打印格式
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PUnVisibleFormatID()
        pnlJFormatID.Visible = False
        ' Shrinks the form by the panel's 25 pixels and moves the button panel up by the same
        ' amount, so no empty gap is left.
        Me.Height -= 25
        pnlOkAndCancel.Location = New Point(pnlOkAndCancel.Location.X, pnlOkAndCancel.Location.Y - 25)
    End Sub

#Region "打印机名称"
    ''' <summary>
    ''' 所有可用的打印机
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PShowPrinter()
        Dim docPrint As New System.Drawing.Printing.PrintDocument
        cmbPrinter.Items.Clear()
        For Each strPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cmbPrinter.Items.Add(strPrinter)
        Next
        ' Preselects the system default printer in the list. sPrinterName itself is written only
        ' by the selection-change handler below.
        cmbPrinter.Text = docPrint.DefaultPageSettings.PrinterSettings.PrinterName
    End Sub

    Private Sub cmbPrinter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPrinter.SelectedIndexChanged
        '用户选择的打印机
        sPrinterName = Me.cmbPrinter.Text
    End Sub
#End Region

End Class
