''' <summary>显示 objDs 第一行的照片（TGoods.JPhoto 的字节）；单击或 Esc 关闭。</summary>
Public Class TmpForm
    Inherits SystemShare.ImeForm

    ''' <summary>
    ''' Set by the caller before showing the form; Load reads only the first row of the first table.
    ''' </summary>
    Public objDs As DataSet
    Private WithEvents picPhoto As New PictureBox

    Public Sub New()
        Text = "照片"
        Size = New Size(420, 420)
        StartPosition = FormStartPosition.CenterParent
        ' KeyPreview lets the form's KeyDown handler see Esc before child controls do.
        ShowInTaskbar = False : KeyPreview = True
        picPhoto.Dock = DockStyle.Fill : picPhoto.SizeMode = PictureBoxSizeMode.Zoom
        Controls.Add(picPhoto)
    End Sub

    Private Sub TmpForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each test guards the index after it, so a missing table or row, or a DBNull JPhoto,
        ' falls to the "none" title.
        If objDs IsNot Nothing AndAlso objDs.Tables.Count > 0 AndAlso objDs.Tables(0).Rows.Count > 0 _
           AndAlso TypeOf objDs.Tables(0).Rows(0)("JPhoto") Is Byte() Then
            Try
                ' Bytes that are not a readable image throw ArgumentException and end at the
                ' "none" title; on success, Return skips it.
                picPhoto.Image = Image.FromStream(New IO.MemoryStream(CType(objDs.Tables(0).Rows(0)("JPhoto"), Byte())))
                Return
            Catch ex As ArgumentException
            End Try
        End If
        Text = "照片：无"
    End Sub

    Private Sub picPhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPhoto.Click
        Close()
    End Sub

    Private Sub TmpForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
End Class
