' Stand-in for FastReport (the report engine TagPrint uses; not served by any registry).
' Only what TagPrint and FastReportPreview call. A template (.frx) is plain XML of this stand-in's own:
'   <Report><Page Width="210" Height="297" Left="6" Top="10">            sizes in mm
'     <DataBand Width="66" Height="38" Border="1">                       one label
'       <Text Left="2" Top="2" Width="62" Height="6" Font="SimSun,10,Bold" Align="Center" Format="0.00">
'         Name: [TGoods.JGoodsName] [Parameter name]</Text></DataBand></Page></Report>
' Labels (one per data row and copy) fill each page left to right, top to bottom.
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports FastReport.Data

Namespace FastReport

    Public Class Report
        Public ReadOnly Pages As New List(Of ReportPage)
        Public ReadOnly Parameters As New ParameterCollection
        Public ReadOnly PrintSettings As New PrintSettings
        Private ReadOnly oSources As New Dictionary(Of String, TableDataSource)(StringComparer.OrdinalIgnoreCase)
        Private sFileName As String

        Public Sub Load(ByVal sFile As String)
            Dim oDoc As XDocument = XDocument.Load(sFile)
            sFileName = sFile
            Pages.Clear()
            For Each xPage As XElement In oDoc.Root.Elements("Page")
                Dim oPage As New ReportPage With {.Width = PNum(xPage, "Width", 210), .Height = PNum(xPage, "Height", 297),
                                                  .Left = PNum(xPage, "Left", 0), .Top = PNum(xPage, "Top", 0)}
                For Each xBand As XElement In xPage.Elements("DataBand")
                    Dim oBand As New DataBand With {.Width = PNum(xBand, "Width", oPage.Width), .Height = PNum(xBand, "Height", 30),
                                                    .Border = PNum(xBand, "Border", 0) > 0}
                    oBand.Texts.AddRange(xBand.Elements("Text"))
                    oPage.Bands.Add(oBand)
                Next
                Pages.Add(oPage)
            Next
        End Sub

        Friend Shared Function PNum(ByVal x As XElement, ByVal sName As String, ByVal sDefault As Single) As Single
            Return If(x.Attribute(sName) Is Nothing, sDefault, Single.Parse(x.Attribute(sName).Value, Globalization.CultureInfo.InvariantCulture))
        End Function

        ''' <summary>Registers the first table of oDS under sName and the others under their own names.</summary>
        Public Sub RegisterData(ByVal oDS As DataSet, ByVal sName As String)
            For i As Integer = 0 To oDS.Tables.Count - 1
                Dim sKey As String = If(i = 0, sName, oDS.Tables(i).TableName)
                oSources(sKey) = New TableDataSource(sKey, oDS.Tables(i))
            Next
        End Sub

        Public Function GetDataSource(ByVal sName As String) As TableDataSource
            Dim oSource As TableDataSource = Nothing
            oSources.TryGetValue(sName, oSource)
            Return oSource
        End Function

        ''' <summary>Text of an expression for one row: each [Source.Column] or [Parameter] is replaced by its value.</summary>
        Friend Function PEval(ByVal sText As String, ByVal oRow As DataRow, ByVal sFormat As String, Optional ByVal iDepth As Integer = 0) As String
            Return Regex.Replace(sText, "\[([^\[\]]+)\]",
                Function(m As Match) As String
                    Dim sName As String = m.Groups(1).Value.Trim
                    Dim oPara As Parameter = Parameters.FirstOrDefault(Function(p) p.Name = sName)
                    If oPara IsNot Nothing Then
                        Return If(iDepth < 5 AndAlso oPara.Expression <> "", PEval(oPara.Expression, oRow, sFormat, iDepth + 1), "")
                    End If
                    Dim iDot As Integer = sName.IndexOf(".")
                    If iDot < 0 OrElse oRow Is Nothing Then Return ""
                    Dim oSource As TableDataSource = GetDataSource(sName.Substring(0, iDot))
                    If oSource Is Nothing OrElse Not oSource.Enabled Then Return ""
                    Dim oCol As Column = oSource.Columns.FirstOrDefault(Function(c) c.Alias = sName.Substring(iDot + 1))
                    If oCol Is Nothing OrElse oRow.Table IsNot oSource.oTable Then Return ""
                    Dim oValue As Object = oRow(oCol.Name)
                    If sFormat <> "" AndAlso TypeOf oValue Is IFormattable Then Return CType(oValue, IFormattable).ToString(sFormat, Nothing)
                    Return oValue.ToString
                End Function)
        End Function

        ''' <summary>The labels laid out on printable pages; each call starts from the first page.</summary>
        Public ReadOnly Property PrintDocument As PrintDocument
            Get
                Return New LabelDocument(Me)
            End Get
        End Property

        ''' <summary>Opens the template text for editing; Save writes it back to the file and reloads it.</summary>
        Public Sub Design(ByVal bModal As Boolean)
            Dim oSet As FastReport.Design.DesignerSettings = New EnvironmentSettings().DesignerSettings
            Dim frm As New Form With {.Text = sFileName, .Size = New Size(700, 500), .Icon = oSet.Icon}
            Dim txt As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill,
                                         .Font = oSet.DefaultFont, .Text = IO.File.ReadAllText(sFileName)}
            Dim btn As New Button With {.Text = "保存", .Dock = DockStyle.Bottom}
            AddHandler btn.Click, Sub()
                                      IO.File.WriteAllText(sFileName, txt.Text)
                                      Load(sFileName)
                                  End Sub
            frm.Controls.Add(txt)
            frm.Controls.Add(btn)
            If bModal Then frm.ShowDialog() : frm.Dispose() Else frm.Show()
        End Sub

        ''' <summary>Prints the labels: each data row of every page's DataBands that passes the band's filter,
        ''' the whole set repeated PrintSettings.Copies times, in a grid of labels on each page.</summary>
        Private Class LabelDocument
            Inherits PrintDocument
            Private ReadOnly oReport As Report
            Private oLabels As List(Of KeyValuePair(Of DataBand, DataRow))
            Private oPages As List(Of ReportPage)
            Private iNext As Integer
            Private fK, fKText As Single

            Public Sub New(ByVal oOwner As Report)
                oReport = oOwner
            End Sub

            Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
                oLabels = New List(Of KeyValuePair(Of DataBand, DataRow))
                oPages = New List(Of ReportPage)
                For iCopy As Integer = 1 To Math.Max(1, oReport.PrintSettings.Copies)
                    For Each oPage As ReportPage In oReport.Pages
                        For Each oBand As DataBand In oPage.Bands
                            If oBand.DataSource Is Nothing OrElse oBand.DataSource.oTable Is Nothing Then Continue For
                            For Each oRow As DataRow In oBand.DataSource.oTable.Rows
                                If oRow.RowState = DataRowState.Deleted Then Continue For
                                Dim sPass As String = If(oBand.Filter = "", "True", oReport.PEval(oBand.Filter, oRow, ""))
                                If sPass = "" OrElse sPass = "False" Then Continue For
                                oLabels.Add(New KeyValuePair(Of DataBand, DataRow)(oBand, oRow))
                                oPages.Add(oPage)
                            Next
                        Next
                    Next
                Next
                iNext = 0
                Dim oFirst As ReportPage = If(oReport.Pages.Count > 0, oReport.Pages(0), New ReportPage With {.Width = 210, .Height = 297})
                DefaultPageSettings.PaperSize = New PaperSize("Label", CInt(oFirst.Width / 0.254), CInt(oFirst.Height / 0.254))
                DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                MyBase.OnBeginPrint(e)
            End Sub

            Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
                MyBase.OnPrintPage(e)
                Dim g As Graphics = e.Graphics
                ' Sizes are in mm; drawn in device pixels (text in mm units is laid out wrongly by Mono's GDI+).
                ' Mono's printer graphics (not a preview's 96 dpi bitmap) places text in points, and clips it
                ' to its layout box elsewhere: there text boxes are given in points and drawn unclipped.
                g.PageUnit = GraphicsUnit.Pixel
                fK = g.DpiX / 25.4F
                fKText = If(Type.GetType("Mono.Runtime") IsNot Nothing AndAlso g.DpiX <> 96, 72 / 25.4F, fK)
                If iNext >= oLabels.Count Then Return
                Dim oPage As ReportPage = oPages(iNext)
                Dim x As Single = oPage.Left, y As Single = oPage.Top
                While iNext < oLabels.Count AndAlso oPages(iNext) Is oPage
                    Dim oBand As DataBand = oLabels(iNext).Key
                    If x > oPage.Left AndAlso x + oBand.Width > oPage.Width + 0.01 Then
                        x = oPage.Left
                        y += oBand.Height
                    End If
                    If y > oPage.Top AndAlso y + oBand.Height > oPage.Height + 0.01 Then Exit While
                    PDrawLabel(g, oBand, oLabels(iNext).Value, x, y)
                    x += oBand.Width
                    iNext += 1
                End While
                e.HasMorePages = iNext < oLabels.Count
            End Sub

            Private Sub PDrawLabel(ByVal g As Graphics, ByVal oBand As DataBand, ByVal oRow As DataRow, ByVal x As Single, ByVal y As Single)
                If oBand.Border Then g.DrawRectangle(New Pen(Color.Gray, 0.2F * fK), x * fK, y * fK, oBand.Width * fK, oBand.Height * fK)
                For Each xText As XElement In oBand.Texts
                    Dim sFont() As String = If(xText.Attribute("Font")?.Value, "SimSun,9").Split(","c)
                    Dim fStyle As FontStyle = If(sFont.Length > 2 AndAlso sFont(2).Trim = "Bold", FontStyle.Bold, FontStyle.Regular)
                    Using oFont As New Font(sFont(0).Trim, Single.Parse(sFont(1), Globalization.CultureInfo.InvariantCulture), fStyle)
                        Using oFormat As New StringFormat(StringFormatFlags.NoClip)
                            oFormat.Alignment = If(xText.Attribute("Align")?.Value = "Center", StringAlignment.Center,
                                                   If(xText.Attribute("Align")?.Value = "Right", StringAlignment.Far, StringAlignment.Near))
                            Dim oRect As New RectangleF((x + PNum(xText, "Left", 0)) * fKText, (y + PNum(xText, "Top", 0)) * fKText,
                                                        PNum(xText, "Width", oBand.Width) * fKText, PNum(xText, "Height", 5) * fKText)
                            g.DrawString(oReport.PEval(xText.Value.Trim, oRow, If(xText.Attribute("Format")?.Value, "")), oFont, Brushes.Black, oRect, oFormat)
                        End Using
                    End Using
                Next
            End Sub
        End Class
    End Class

    Public Class ReportPage
        Public Width, Height, Left, Top As Single
        Public ReadOnly Bands As New List(Of DataBand)
    End Class

    ''' <summary>One label: its size, its text objects and the rows it repeats for.</summary>
    Public Class DataBand
        Public Width, Height As Single
        Public Border As Boolean
        Friend ReadOnly Texts As New List(Of XElement)
        Public DataSource As TableDataSource
        ''' <summary>A row is printed when this expression gives text other than "" or "False".</summary>
        Public Filter As String = ""
    End Class

    Public Class PrintSettings
        Public Copies As Integer = 1
    End Class

End Namespace
