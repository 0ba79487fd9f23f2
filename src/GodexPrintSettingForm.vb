' Edits and saves label-printer settings for three printer types and sends the goods data to the
' matching print class. The printer-type combo drives the form: its change handler rearranges the
' layout, adjusts the brightness list, then loads that type's row from an XML file beside the
' executable into the fields. Rows 0, 1 and 2 of the file's first table hold the TSC, Godex and
' Argox settings. Saving writes the shown values back into the row loaded last and rewrites the
' whole file with its schema. Callers set oGoodsDS and iMyVerID before the print button is used.
Imports System.Windows.Forms
Public Class GodexPrintSettingForm
    Inherits SystemShare.ImeForm

    Private objmsg As New SystemShare.MsgShow     '消息显示类

    ''' <summary>
    ''' Holds the whole settings file, so writing it saves all three printer rows, not just the one
    ''' being edited.
    ''' </summary>
    Private oGodexPrintDs As New DataSet   '存放主表数据集
    ''' <summary>
    ''' Row for the printer type last loaded by PReadXml and the only row PWriteXml changes; it
    ''' stays Nothing until a read finds at least three rows.
    ''' </summary>
    Private oDataRow As DataRow
    Private sXMLPath As String = Application.StartupPath & "\GodexPrintSetting.xml"

    ''' <summary>
    ''' Goods to print, supplied by the caller; printing stops with a message when this is Nothing
    ''' or its first table has no rows.
    ''' </summary>
    Public oGoodsDS As DataSet
    ''' <summary>
    ''' Passed on as iVerID to whichever print class runs.
    ''' </summary>
    Public iMyVerID As Integer

    Private Sub GodexPrintSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        PShowPrinter()
        ' If this changes the index, cmbchooseprint_SelectedIndexChanged runs and lays out the
        ' form and loads row 0; PShowPrinter runs first so the printer list is already filled.
        cmbchooseprint.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Index 0 shows the Windows printer picker and refreshes its list, index 1 hides the picker
    ''' and GroupBox4 and moves GroupBox5 down to y = 35, and any other index shows GroupBox4 with
    ''' the Argox label where the TSC label sits.
    ''' </summary>
    Private Sub PChoosePrint()
        If cmbchooseprint.SelectedIndex = 0 Then
            GroupBox5.Location = New System.Drawing.Point(16, 16)
            lblTSC.Location = New System.Drawing.Point(16, 280)

            lblArgox.Visible = False
            lblGodex.Visible = False
            lblTSC.Visible = True
            lblPrintName.Visible = True
            cmbPrinter.Visible = True
            GroupBox4.Visible = True
            PShowPrinter()
        ElseIf cmbchooseprint.SelectedIndex = 1 Then
            GroupBox5.Location = New System.Drawing.Point(16, 35)
            lblGodex.Visible = True
            lblArgox.Visible = False
            lblTSC.Visible = False
            lblPrintName.Visible = False
            cmbPrinter.Visible = False
            GroupBox4.Visible = False
        Else
            GroupBox5.Location = New System.Drawing.Point(16, 16)
            lblArgox.Location = New System.Drawing.Point(16, 280)
            lblArgox.Visible = True
            lblGodex.Visible = False
            lblTSC.Visible = False
            lblPrintName.Visible = False
            cmbPrinter.Visible = False
            GroupBox4.Visible = True
        End If
    End Sub

    '读入xml
    Private Sub PReadXml()

        Try
            Dim oNewDs As New DataSet
            ' Reading into a new DataSet means a failed read leaves the previous dataset and row
            ' in place.
            oNewDs.ReadXml(sXMLPath)
            oGodexPrintDs = oNewDs
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        End Try
        If oGodexPrintDs Is Nothing Then Return
        ' Without all three printer rows (0, 1 and 2), oDataRow is not reassigned.
        If oGodexPrintDs.Tables(0).Rows.Count < 3 Then Return
        ' Index 0 maps to row 0, index 1 to row 1, any other index to row 2; the three branches
        ' otherwise fill the same fields.
        If cmbchooseprint.SelectedIndex = 0 Then
            Me.oDataRow = oGodexPrintDs.Tables(0).Rows(0)
            nudX.Text = oDataRow("JX").ToString
            nudY.Text = oDataRow("JY").ToString
            nudHeight.Text = oDataRow("JLabelHeight")
            nudWidth.Text = oDataRow("JLabelWidth")
            nudLevelCount.Text = oDataRow("JLevelCount").ToString
            ' JLight is stored as a position in cmbLight, not the value shown, so the list must
            ' already have enough items for it, which is why PLight runs before this.
            cmbLight.SelectedIndex = oDataRow("JLight")
            nudLabelSpace.Text = oDataRow("JLabelSpace").ToString
            nudLevelSpace.Text = oDataRow("JLevelSpace").ToString
            nudCopy.Text = oDataRow("JCopyCount").ToString
            txtMoney.Text = oDataRow("JMoneySign")
            nudFontHeight.Text = oDataRow("JFontHeight")
            nudFontBetween.Text = oDataRow("JFontBetween")
            nudBarcodeHeight.Text = oDataRow("JBarcodeHeight")
        ElseIf cmbchooseprint.SelectedIndex = 1 Then
            Me.oDataRow = oGodexPrintDs.Tables(0).Rows(1)
            nudX.Text = oDataRow("JX").ToString
            nudY.Text = oDataRow("JY").ToString
            nudHeight.Text = oDataRow("JLabelHeight")
            nudWidth.Text = oDataRow("JLabelWidth")
            nudLevelCount.Text = oDataRow("JLevelCount").ToString
            cmbLight.SelectedIndex = oDataRow("JLight")
            nudLabelSpace.Text = oDataRow("JLabelSpace").ToString
            nudLevelSpace.Text = oDataRow("JLevelSpace").ToString
            nudCopy.Text = oDataRow("JCopyCount").ToString
            txtMoney.Text = oDataRow("JMoneySign")
            nudFontHeight.Text = oDataRow("JFontHeight")
            nudFontBetween.Text = oDataRow("JFontBetween")
            nudBarcodeHeight.Text = oDataRow("JBarcodeHeight")
        Else
            Me.oDataRow = oGodexPrintDs.Tables(0).Rows(2)
            nudX.Text = oDataRow("JX").ToString
            nudY.Text = oDataRow("JY").ToString
            nudHeight.Text = oDataRow("JLabelHeight")
            nudWidth.Text = oDataRow("JLabelWidth")
            nudLevelCount.Text = oDataRow("JLevelCount").ToString
            cmbLight.SelectedIndex = oDataRow("JLight")
            nudLabelSpace.Text = oDataRow("JLabelSpace").ToString
            nudLevelSpace.Text = oDataRow("JLevelSpace").ToString
            nudCopy.Text = oDataRow("JCopyCount").ToString
            txtMoney.Text = oDataRow("JMoneySign")
            nudFontHeight.Text = oDataRow("JFontHeight")
            nudFontBetween.Text = oDataRow("JFontBetween")
            nudBarcodeHeight.Text = oDataRow("JBarcodeHeight")
        End If

    End Sub

    Private Sub PWriteXml()

        ' Save does nothing until PReadXml has loaded a row from a file with at least three rows.
        If Me.oDataRow Is Nothing Then Return
        ' Mono's NumericUpDown keeps its old Value when PReadXml sets its Text: take the text shown.
        For Each nud As NumericUpDown In {nudX, nudY, nudHeight, nudWidth, nudLevelCount, nudLabelSpace, nudLevelSpace, nudCopy, nudFontHeight, nudFontBetween, nudBarcodeHeight} : nud.Value = Val(nud.Text) : Next
        oDataRow("JX") = nudX.Value
        oDataRow("JY") = nudY.Value

        oDataRow("JLabelHeight") = nudHeight.Value
        oDataRow("JLabelWidth") = nudWidth.Value
        oDataRow("JLevelCount") = nudLevelCount.Value
        ' Saved as the list position, matching how PReadXml restores it.
        oDataRow("JLight") = cmbLight.SelectedIndex

        oDataRow("JLabelSpace") = nudLabelSpace.Value
        oDataRow("JLevelSpace") = nudLevelSpace.Value
        oDataRow("JCopyCount") = nudCopy.Value

        oDataRow("JMoneySign") = txtMoney.Text
        oDataRow("JFontHeight") = nudFontHeight.Value
        oDataRow("JFontBetween") = nudFontBetween.Value
        oDataRow("JBarcodeHeight") = nudBarcodeHeight.Value

        Try
            ' WriteSchema stores the column types with the data, so a later ReadXml restores typed
            ' columns instead of plain strings.
            oGodexPrintDs.WriteXml(sXMLPath, XmlWriteMode.WriteSchema)
            objmsg.PMsgIDFromXml(60020)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    '保存设置
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        PWriteXml()
    End Sub

    '取消
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Prints with the type chosen now; the print classes receive only the goods and iVerID,
        ' not the values shown in the fields.
        PPrintByGodex()
    End Sub

    '打印标签
    Private Sub PPrintByGodex()

        ' Both checks show the same message and return, so no print class is created without goods
        ' rows.
        If oGoodsDS Is Nothing Then
            objmsg.PMsgIDFromXml(60233)
            Return
        End If

        If oGoodsDS.Tables(0).Rows.Count = 0 Then
            objmsg.PMsgIDFromXml(60233)
            Return
        End If
        ' Only the TSC class is given a printer name, taken from the picker.
        If cmbchooseprint.SelectedIndex = 0 Then
            Dim objTSC As New TSCPrint
            objTSC.oGoodsDS = oGoodsDS
            objTSC.iVerID = iMyVerID
            objTSC.sPrintName = cmbPrinter.SelectedItem
            objTSC.PGoodPrint()
        ElseIf cmbchooseprint.SelectedIndex = 1 Then
            Dim objGodexprint As New GodexPrint
            objGodexprint.oGoodsDS = oGoodsDS
            objGodexprint.iVerID = iMyVerID
            objGodexprint.PGoodPrint()
        Else
            Dim objArgoxprint As New Argoxprint
            objArgoxprint.oGoodsDS = oGoodsDS
            objArgoxprint.iVerID = iMyVerID
            objArgoxprint.PGoodPrint()
        End If

    End Sub


    Private Sub PShowPrinter()
        Dim objHomeprePs As New System.Drawing.Printing.PrintDocument
        Dim st As String
        cmbPrinter.Items.Clear()
        ' The list is rebuilt from the installed printers on each call, then the system default
        ' printer's name is selected.
        For Each st In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cmbPrinter.Items.Add(st)
        Next
        cmbPrinter.SelectedItem = objHomeprePs.DefaultPageSettings.PrinterSettings.PrinterName
    End Sub
    Private Sub PLight()
        ' All of 16 to 20 are removed before any are re-added, so switching types never duplicates
        ' them: Argox (2) ends with 16 to 20 appended, Godex (1) with 16 to 19, and TSC with none
        ' of them.
        If cmbchooseprint.SelectedIndex = 2 Then
            cmbLight.Items.Remove(16)
            cmbLight.Items.Remove(17)
            cmbLight.Items.Remove(18)
            cmbLight.Items.Remove(19)
            cmbLight.Items.Remove(20)
            cmbLight.Items.Add(16)
            cmbLight.Items.Add(17)
            cmbLight.Items.Add(18)
            cmbLight.Items.Add(19)
            cmbLight.Items.Add(20)
        ElseIf cmbchooseprint.SelectedIndex = 1 Then
            cmbLight.Items.Remove(16)
            cmbLight.Items.Remove(17)
            cmbLight.Items.Remove(18)
            cmbLight.Items.Remove(19)
            cmbLight.Items.Remove(20)
            cmbLight.Items.Add(16)
            cmbLight.Items.Add(17)
            cmbLight.Items.Add(18)
            cmbLight.Items.Add(19)
        Else
            cmbLight.Items.Remove(16)
            cmbLight.Items.Remove(17)
            cmbLight.Items.Remove(18)
            cmbLight.Items.Remove(19)
            cmbLight.Items.Remove(20)
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Order matters: layout first, then the brightness list, then PReadXml, whose stored JLight
    ''' position needs the list just built.
    ''' </summary>
    Private Sub cmbchooseprint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbchooseprint.SelectedIndexChanged

        Call PChoosePrint()
        Call PLight()
        Call PReadXml()
    End Sub
End Class
