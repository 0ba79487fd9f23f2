' Wraps file and folder chores for the forms: deleting a file only when it is present, making a
' folder, presetting a SaveFileDialog for .XLS output and reading the executable's folder.
' PSaveExcelFile calls PCreateDir first, so the folder it points the dialog at exists. The dialog
' is only configured, not shown, so the caller must still display it.
Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Public Class DirFile
    '*****************
    '删除指定的文件
    '*****************
    Sub PKillExistFile(ByVal fFileName As String)
        ' The existence check keeps Kill from throwing on a missing file.
        If System.IO.File.Exists(fFileName) Then
            Kill(fFileName)
        End If
    End Sub

    '*****************
    '    创建目录
    '*****************
    Sub PCreateDir(ByVal sPath As String)
        System.IO.Directory.CreateDirectory(sPath)
    End Sub
    '***********************************
    '   Excel文件保存对话框
    '***********************************
    Sub PSaveExcelFile(ByVal oSaveFileDialog As System.Windows.Forms.SaveFileDialog, ByVal sPath As String, ByVal sFileName As String)
        oSaveFileDialog.AddExtension = True
        oSaveFileDialog.DefaultExt = ".XLS"
        oSaveFileDialog.Filter = "Excel文件|*.XLS"
        PCreateDir(sPath)
        oSaveFileDialog.InitialDirectory = sPath
        oSaveFileDialog.CheckPathExists = True  '检查地址
        oSaveFileDialog.FileName = sFileName
    End Sub
    '***********************************
    '    取当前执行程序的路径 
    '***********************************
    Function PGetAppPath() As String
        Dim sPath As String
        sPath = Application.StartupPath
        Return sPath
    End Function
End Class
