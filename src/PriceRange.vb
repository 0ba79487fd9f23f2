''' <summary>
''' Edits up to five consecutive price bands. They are held in Prices with one row per band, the
''' begin price in column 0 and the end price in column 1. On load, rows are copied into the
''' numbered text boxes until the first row whose begin is not below its end, so a zeroed row ends
''' the list. OK rebuilds Prices by checking the bands in order and passing each band's end price on
''' to the next check. The dialog closes with OK only if band 1 was stored and the last check
''' passed.
''' </summary>
Public Class PriceRange

    Public Prices(4, 1) As Integer

    Private bIsOk As Boolean

    Private Sub PriceRange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For i As Integer = 0 To Prices.GetLongLength(0) - 1
            ' An all-zero row fails this test (0 >= 0), so it and every later row stay blank.
            If Prices(i, 0) >= Prices(i, 1) Then Exit For
            DirectCast(Controls.Find("txtBeginPrice" & (i + 1).ToString, True)(0), TextBox).Text = Prices(i, 0)
            DirectCast(Controls.Find("txtEndPrice" & (i + 1).ToString, True)(0), TextBox).Text = Prices(i, 1)
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub PriceRange_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndPrice1.Leave, txtBeginPrice1.Leave, txtBeginPrice2.Leave, txtEndPrice2.Leave, txtBeginPrice3.Leave, txtEndPrice3.Leave, txtBeginPrice4.Leave, txtEndPrice4.Leave, txtEndPrice5.Leave, txtBeginPrice5.Leave
        Dim txtPriceChange As TextBox = DirectCast(sender, TextBox)
        If IsNumeric(txtPriceChange.Text) Then
            ' A negative entry loses its sign, so "-1500" becomes "1,500".
            txtPriceChange.Text = Format(Math.Abs(CInt(txtPriceChange.Text)), "##,##0")
        Else
            txtPriceChange.Text = ""
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Clears the earlier values, so any band this pass does not store reads as zero.
        ReDim Prices(4, 1)
        bIsOk = False
        Dim iEndPrice As Integer = 0
        ' AndAlso stops at the first empty band (result 0) or rejected band (-1), so bands after
        ' an empty one are never read. Band 5 is checked only when bands 1 to 4 all return 1.
        If PCheckPriceInput(txtBeginPrice1, txtEndPrice1, iEndPrice) > 0 AndAlso PCheckPriceInput(txtBeginPrice2, txtEndPrice2, iEndPrice) > 0 AndAlso PCheckPriceInput(txtBeginPrice3, txtEndPrice3, iEndPrice) > 0 AndAlso PCheckPriceInput(txtBeginPrice4, txtEndPrice4, iEndPrice) > 0 Then
            PCheckPriceInput(txtBeginPrice5, txtEndPrice5, iEndPrice)
        End If
        ' If band 1 was never stored, the dialog stays open.
        If Prices(0, 0) = 0 AndAlso Prices(0, 1) = 0 Then Exit Sub
        If bIsOk = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub


    ''' <summary>
    ''' Returns 1 for a stored band, 0 for an empty pair and -1 for a rejected one. iEndPrice
    ''' carries the end price to the next call: if band 1 ends at 99, band 2 must begin at 100.
    ''' </summary>
    Private Function PCheckPriceInput(ByVal txtBegin As TextBox, ByVal txtEnd As TextBox, ByRef iEndPrice As Integer) As Integer

        If txtBegin.Text.Trim.Length > 0 OrElse txtEnd.Text.Trim.Length > 0 Then
            If IsNumeric(txtBegin.Text) AndAlso IsNumeric(txtEnd.Text) Then
                Dim iBeginPrice As Integer = CInt(txtBegin.Text)
                If txtBegin.Name <> "txtBeginPrice1" AndAlso iEndPrice + 1 <> iBeginPrice Then   ' 对于第2个到第5个价位，开始价必须=上一个价位的结束价+1
                    ' Every rejection in this function uses this same message id.
                    objMsg.PMsgIDFromXml(609950)
                    bIsOk = False
                    Return -1
                End If
                iEndPrice = CInt(txtEnd.Text)
                If iBeginPrice >= iEndPrice Then    '开始价必须小于结束价
                    objMsg.PMsgIDFromXml(609950)
                    bIsOk = False
                    Return -1
                End If
                ' The row index comes from the box name, so "txtBeginPrice3" gives row 2.
                Prices(CInt(txtBegin.Name.Replace("txtBeginPrice", "")) - 1, 0) = iBeginPrice
                Prices(CInt(txtBegin.Name.Replace("txtBeginPrice", "")) - 1, 1) = iEndPrice
                bIsOk = True

                Return 1
            Else
                objMsg.PMsgIDFromXml(609950)
                bIsOk = False
                Return -1
            End If
        End If
        ' An empty pair counts as success and ends the list.
        bIsOk = True
        Return 0
    End Function

End Class
