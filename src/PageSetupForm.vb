' Edits the stored page setup of one report. Load reads the TPageSetup row whose JReportID equals
' iReportJID, fills the paper size and tray lists from the default printer's settings, and puts
' the stored size, orientation and margins into the controls. When the size, orientation or a
' margin changes, PGetView redraws a scaled page preview into itb. It uses view fields that it
' shares with PGetPortraitView and PGetLandscapeView. PIsValidMargin checks the margins against
' the orientation-adjusted paper size and sets bIsValidMargin, which both the preview and the OK
' button read. OK writes the values back into the same DataSet row, passes it to PUpdateNotChk and
' closes.
Imports ClientDataManage

Public Class PageSetupForm : Inherits UISupportForm
    ''' <summary>
    ''' The combo's SelectedIndex is used as an index into this object's PaperSizes list throughout,
    ''' so the combo items must stay in that list's order.
    ''' </summary>
    Public WithEvents oPrintDocument As New Printing.PrintDocument
    ''' <summary>
    ''' Holds the report's TPageSetup row; every read and write goes through Rows(0) of its first
    ''' table.
    ''' </summary>
    Dim oDSPageSetup As New DataSet
    Dim oTextLimit As New TextLimit
    ''' <summary>
    ''' Set by PIsValidMargin from the selected PaperSize, with width and height swapped for
    ''' landscape.
    ''' </summary>
    Dim iPaperWidth As Integer
    Dim iPaperHeight As Integer
    ''' <summary>
    ''' Result of the last PIsValidMargin call; PGetView resets it to False after drawing.
    ''' </summary>
    Dim bIsValidMargin As Boolean
    ''' <summary>
    ''' Must be set before the form loads, because Load builds the select filter from it.
    ''' </summary>
    Public iReportJID As Integer

    ''' <summary>
    ''' Preview page size and margin widths in bitmap pixels, shared between PGetView and the two
    ''' margin helpers.
    ''' </summary>
    Dim iViewWidth, iViewHeight As Integer
    Dim iMarginLeftView, iMarginRightView, iMarginTopView, iMarginBottomView As Integer

    Private Sub PageSetupForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every later read uses Rows(0), so this select must return at least one row or Load
        ' throws.
        oDSPageSetup = objClientData.PSelect("TPageSetup", " Where JReportID = " & iReportJID, True)

        Dim i As Integer
        For i = 0 To oPrintDocument.PrinterSettings.PaperSizes.Count - 1
            cboPaperSize.Items.Add(oPrintDocument.PrinterSettings.PaperSizes(i).PaperName)
        Next i
        ' An exact name match wins and jumps past the prefix search. Otherwise the first size
        ' whose name starts with the stored name is chosen. If none does, the combo stays
        ' unselected, which OK and the Leave check reject.
        For i = 0 To oPrintDocument.PrinterSettings.PaperSizes.Count - 1
            If oPrintDocument.PrinterSettings.PaperSizes(i).PaperName = oDSPageSetup.Tables(0).Rows(0)("JPaperName") Then
                cboPaperSize.Text = oPrintDocument.PrinterSettings.PaperSizes(i).PaperName
                GoTo SetPaperSource
            End If
        Next i
        For i = 0 To oPrintDocument.PrinterSettings.PaperSizes.Count - 1
            If oPrintDocument.PrinterSettings.PaperSizes(i).PaperName Like oDSPageSetup.Tables(0).Rows(0)("JPaperName") & "*" Then
                cboPaperSize.Text = oPrintDocument.PrinterSettings.PaperSizes(i).PaperName
                Exit For
            End If
        Next i
SetPaperSource:
        For i = 0 To oPrintDocument.PrinterSettings.PaperSources.Count - 1
            cboPaperSource.Items.Add(oPrintDocument.PrinterSettings.PaperSources(i).SourceName)
        Next i
        ' The first tray is always selected (a printer may list none). The tray is not restored from the row.
        If cboPaperSource.Items.Count > 0 Then cboPaperSource.Text = cboPaperSource.Items(0)

        If oDSPageSetup.Tables(0).Rows(0)("JLandscape") = False Then
            rdbPortrait.Checked = True
        Else
            rdbLandscape.Checked = True
        End If

        ' Stored margins are integers in tenths, so a stored 125 shows as 12.5; OK reverses this.
        txtMarginLeft.Text = oDSPageSetup.Tables(0).Rows(0)("JMarginLeft") / 10
        txtMarginRight.Text = oDSPageSetup.Tables(0).Rows(0)("JMarginRight") / 10
        txtMarginTop.Text = oDSPageSetup.Tables(0).Rows(0)("JMarginTop") / 10
        txtMarginBottom.Text = oDSPageSetup.Tables(0).Rows(0)("JMarginBottom") / 10

        ' Setting the combo text and a radio button above already raised their change handlers,
        ' which ran PGetView before the margins were loaded. This call draws the preview with the
        ' loaded values.
        PGetView()
    End Sub

    Private Sub btnPOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPOk.Click
        ' A typed name that is not in the list leaves SelectedIndex at -1.
        If cboPaperSize.SelectedIndex < 0 Then objMsg.PMsgIDFromXml(60121) : cboPaperSize.Focus() : Exit Sub
        PIsValidMargin()
        If bIsValidMargin Then
            ' Taken from the printer's list by index, so the stored name is the printer's own
            ' spelling rather than typed text.
            oDSPageSetup.Tables(0).Rows(0)("JPaperName") = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).PaperName
            If rdbPortrait.Checked = True Then
                oDSPageSetup.Tables(0).Rows(0)("JLandscape") = False
            Else
                oDSPageSetup.Tables(0).Rows(0)("JLandscape") = True
            End If

            ' Rounds to one decimal and stores tenths, so 12.36 gives Int(123.6 + 0.5) = 124.
            ' PIsValidMargin rounds the same way, so the values it checked are the ones saved.
            oDSPageSetup.Tables(0).Rows(0)("JMarginLeft") = Int(txtMarginLeft.Text * 10 + 0.5)
            oDSPageSetup.Tables(0).Rows(0)("JMarginRight") = Int(txtMarginRight.Text * 10 + 0.5)
            oDSPageSetup.Tables(0).Rows(0)("JMarginTop") = Int(txtMarginTop.Text * 10 + 0.5)
            oDSPageSetup.Tables(0).Rows(0)("JMarginBottom") = Int(txtMarginBottom.Text * 10 + 0.5)

            objClientData.PUpdateNotChk(oDSPageSetup, 0, 0)
            Close()
        End If
    End Sub

    Private Sub btnPCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCancel.Click
        Close()
    End Sub

    Private Sub cboPaperSize_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPaperSize.Leave
        ' This keeps focus on the combo while no size is chosen or it has no positive width and height.
        If cboPaperSize.SelectedIndex < 0 OrElse Not (oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height > 0 And oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width > 0) Then
            objMsg.PMsgIDFromXml(60121)
            cboPaperSize.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Requires left plus right margin to fit the paper width, and top plus bottom plus 150 to fit
    ''' the height. Only the first failure's message (60122 or 60123) is shown.
    ''' </summary>
    Private Sub PIsValidMargin()
        If rdbPortrait.Checked = True Then          'portrait
            iPaperWidth = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
            iPaperHeight = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
        Else                                        'landscape
            iPaperWidth = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
            iPaperHeight = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
        End If
        ' Blank boxes become 0 first, because the text is converted to a number below and empty
        ' text would not convert.
        Call PIsMarginZero()
        ' Margins are rounded to tenths as on save, scaled by 827/210 into paper-size units and
        ' inflated by 1 percent. For example, left 20 and right 20 give 40 * 827 / 210 * 1.01 ≈
        ' 159.1, which passes against a width of 827.
        If (Int(txtMarginLeft.Text * 10 + 0.5) + Int(txtMarginRight.Text * 10 + 0.5)) / 10 * 827 / 210 * 1.01 > iPaperWidth Then
            objMsg.PMsgIDFromXml(60122)
            bIsValidMargin = False
        ElseIf (Int(txtMarginTop.Text * 10 + 0.5) + Int(txtMarginBottom.Text * 10 + 0.5)) / 10 * 827 / 210 * 1.01 + 150 > iPaperHeight Then
            objMsg.PMsgIDFromXml(60123)
            bIsValidMargin = False
        Else
            bIsValidMargin = True
        End If
    End Sub

    ''' <summary>
    ''' Changes the visible text, so a blank margin box shows 0 after any preview or check.
    ''' </summary>
    Private Sub PIsMarginZero()
        If txtMarginLeft.Text = "" Then
            txtMarginLeft.Text = 0
        End If
        If txtMarginRight.Text = "" Then
            txtMarginRight.Text = 0
        End If
        If txtMarginTop.Text = "" Then
            txtMarginTop.Text = 0
        End If
        If txtMarginBottom.Text = "" Then
            txtMarginBottom.Text = 0
        End If
    End Sub

    Private Sub cboPaperSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaperSize.SelectedIndexChanged
        Call PGetView()
    End Sub

    ''' <summary>
    ''' Sizes the page to fit itb minus the shadow offset, scales the margins, centres the page, and
    ''' draws the margin box and sample lines only when the margins pass PIsValidMargin.
    ''' </summary>
    Private Sub PGetView()
        If cboPaperSize.SelectedIndex < 0 Then Exit Sub
        iViewWidth = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
        iViewHeight = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height

        ' A new bitmap is made on each call. The old image is disposed only after itb holds the
        ' new one, so the control never shows a disposed image.
        Dim bm As New Bitmap(itb.Size.Width, itb.Size.Height)
        Dim oOldImage As Image = itb.Image
        itb.Image = bm
        If oOldImage IsNot Nothing Then oOldImage.Dispose()
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim iBoxVerticalMargin, iBoxHorizontalMargin As Integer
        Dim iDeepShadow As Integer = 8
        Dim iDeepShadowV As Integer = 8

        Call PIsMarginZero()
        If Not (oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height > 0 And oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width > 0) Then
            objMsg.PMsgIDFromXml(60121)
        Else
            ' The four cases depend on paper shape and orientation. A drawn page that is upright
            ' is fitted to the bitmap height; a wide one is fitted to its width, and the other
            ' side follows the paper's ratio. For example, 827 by 1169 paper in portrait on a 200
            ' by 200 bitmap gives height 192 and width 827 * 192 / 1169 ≈ 136.
            If iViewWidth < iViewHeight And rdbPortrait.Checked = True Then
                iViewHeight = bm.Size.Height - iDeepShadowV
                iViewWidth = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width * iViewHeight / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
                Call PGetPortraitView()
            ElseIf iViewWidth < iViewHeight And rdbLandscape.Checked = True Then
                iViewWidth = bm.Size.Width - iDeepShadow
                iViewHeight = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
                ' Tall paper in landscape scales its margins here rather than in a helper,
                ' dividing by the paper height that the drawn width was fitted to. CInt first
                ' rounds each margin to a whole number, with 12.5 becoming 12.
                iMarginLeftView = CInt(txtMarginLeft.Text) / 210 * 827 * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
                iMarginRightView = CInt(txtMarginRight.Text) / 210 * 827 * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
                iMarginTopView = CInt(txtMarginTop.Text) / 210 * 827 * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
                iMarginBottomView = CInt(txtMarginBottom.Text) / 210 * 827 * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
            ElseIf iViewWidth >= iViewHeight And rdbPortrait.Checked = True Then
                iViewWidth = bm.Size.Width - iDeepShadow
                iViewHeight = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
                Call PGetLandscapeView()
            ElseIf iViewWidth >= iViewHeight And rdbLandscape.Checked = True Then
                iViewHeight = bm.Size.Height - iDeepShadowV
                iViewWidth = oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height * iViewHeight / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
                Call PGetPortraitView()
            End If

            ' Centres the page in the space left after the shadow; the example above gives (200 -
            ' 8 - 136) / 2 = 28 pixels from the left and 0 from the top.
            iBoxHorizontalMargin = Int((bm.Size.Width - iDeepShadow - iViewWidth) / 2)
            iBoxVerticalMargin = Int((bm.Size.Height - iDeepShadowV - iViewHeight) / 2)

            ' The gray shadow is filled first, offset 8 pixels, so the white page drawn next
            ' covers all of it but the right and bottom strips.
            g.FillRectangle(Brushes.Gray, iBoxHorizontalMargin + iDeepShadow, iBoxVerticalMargin + iDeepShadowV, iViewWidth, iViewHeight)
            g.FillRectangle(Brushes.White, iBoxHorizontalMargin, iBoxVerticalMargin, iViewWidth, iViewHeight)


            ' Also shows the size check's message on every redraw while the margins are invalid.
            Call PIsValidMargin()
            If bIsValidMargin Then
                g.DrawRectangle(Pens.Black, iBoxHorizontalMargin + iMarginLeftView, iBoxVerticalMargin + iMarginTopView, iViewWidth - iMarginLeftView - iMarginRightView, iViewHeight - iMarginTopView - iMarginBottomView)

                Dim strTemp As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZABCDEFGHIJKLMNOPQRSTUVWXYZABCDEFGHIJKLMNOPQRSTUVWXYZABCDEFGHIJKLMNOPQRSTUVWXYZ"
                Dim oFont As New Font("宋体", 3, GraphicsUnit.Point)
                Dim iWidth As Integer
                Dim iHeight As Integer
                ' This overload returns in iWidth the number of characters that fit in one line of
                ' the margin box's width, and in iHeight the lines filled.
                g.MeasureString(strTemp, oFont, New SizeF(iViewWidth - iMarginLeftView - iMarginRightView, oFont.Height), New StringFormat, iWidth, iHeight)
                ' Draws one sample line per 4 pixels of box height. Line i shows (i Mod 4)
                ' quarters of a full line, so with 40 characters fitting the lengths cycle 0, 10,
                ' 20, 30, and each empty line acts as a paragraph gap.
                For i As Integer = 0 To (iViewHeight - iMarginTopView - iMarginBottomView) / 4 - 1
                    g.DrawString(Strings.Left(strTemp, Int(iWidth * (i Mod 4) / 4)), oFont, Brushes.Black, iBoxHorizontalMargin + iMarginLeftView, iBoxVerticalMargin + iMarginTopView + (4 - oFont.Height) + i * 4)
                Next
                oFont.Dispose()
                ' Clears the flag after drawing; OK recomputes it through PIsValidMargin before
                ' saving.
                bIsValidMargin = False
            End If
        End If
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Scales the margins by the drawn height over the paper height; PGetView calls it for tall
    ''' paper in portrait and wide paper in landscape.
    ''' </summary>
    Private Sub PGetPortraitView()
        iMarginLeftView = CInt(txtMarginLeft.Text) / 210 * 827 * iViewHeight / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
        iMarginRightView = CInt(txtMarginRight.Text) / 210 * 827 * iViewHeight / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
        iMarginTopView = CInt(txtMarginTop.Text) / 210 * 827 * iViewHeight / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
        iMarginBottomView = CInt(txtMarginBottom.Text) / 210 * 827 * iViewHeight / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Height
    End Sub

    ''' <summary>
    ''' Scales the margins by the drawn width over the paper width; PGetView calls it only for wide
    ''' paper in portrait.
    ''' </summary>
    Private Sub PGetLandscapeView()
        iMarginLeftView = CInt(txtMarginLeft.Text) / 210 * 827 * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
        iMarginRightView = CInt(txtMarginRight.Text) / 210 * 827 * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
        iMarginTopView = CInt(txtMarginTop.Text) / 210 * 827 * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
        iMarginBottomView = CInt(txtMarginBottom.Text) / 210 * 827 * iViewWidth / oPrintDocument.PrinterSettings.PaperSizes(cboPaperSize.SelectedIndex).Width
    End Sub

    ''' <summary>
    ''' Each margin box passes its own key presses to PDecimalLimit together with itself.
    ''' </summary>
    Private Sub txtMarginLeft_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginLeft.KeyPress
        oTextLimit.PDecimalLimit(txtMarginLeft, e)
    End Sub

    Private Sub txtMarginRight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginRight.KeyPress
        oTextLimit.PDecimalLimit(txtMarginRight, e)
    End Sub

    Private Sub txtMarginTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginTop.KeyPress
        oTextLimit.PDecimalLimit(txtMarginTop, e)
    End Sub

    Private Sub txtMarginBottom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMarginBottom.KeyPress
        oTextLimit.PDecimalLimit(txtMarginBottom, e)
    End Sub

    ''' <summary>
    ''' Leaving any margin box redraws the preview, which also turns a blank box into 0 and rechecks
    ''' the margins.
    ''' </summary>
    Private Sub txtMarginLeft_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginLeft.Leave
        Call PGetView()
    End Sub

    Private Sub txtMarginRight_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginRight.Leave
        Call PGetView()
    End Sub

    Private Sub txtMarginTop_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginTop.Leave
        Call PGetView()
    End Sub

    Private Sub txtMarginBottom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarginBottom.Leave
        Call PGetView()
    End Sub

    ''' <summary>
    ''' Switching orientation raises CheckedChanged on both buttons, so the preview is drawn twice
    ''' per switch. Each draw reads only the current Checked states.
    ''' </summary>
    Private Sub rdbPortrait_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPortrait.CheckedChanged
        Call PGetView()
    End Sub

    Private Sub rdbLandscape_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLandscape.CheckedChanged
        Call PGetView()
    End Sub
End Class
