Imports System.Reflection
Imports NUnit.Framework
Imports ClientDataManage
Imports ClientShare

''' <summary>A fixture on the test database: logs in admin once through the program's data layer; X runs
''' statements that must succeed.</summary>
Public MustInherit Class DbFixture
    Protected cd As ClientData

    <OneTimeSetUp>
    Public Sub Connect()
        cd = New ClientData
        UISupportForm.objClientData = cd
        Assert.IsTrue(ClientPara.PLoad(cd, "admin"))
    End Sub

    Protected Sub X(ByVal ParamArray sSql() As String)
        For Each s In sSql
            Assert.IsTrue(cd.PRunSelectCmdNoReturn(s), s)
        Next
    End Sub
End Class

''' <summary>
''' Answers the next modal window (a message box) from a timer while it is shown, and keeps the
''' texts it holds, so code that shows one can run under a test.
''' </summary>
Public Class ModalAnswer
    Private WithEvents oTimer As New Timer With {.Interval = 50}
    Private oAnswer As DialogResult
    Public sText As String

    Public Sub New(Optional ByVal oAnswer As DialogResult = DialogResult.OK)
        Me.oAnswer = oAnswer
        oTimer.Start()
    End Sub

    Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
        For Each oForm As Form In Application.OpenForms
            If oForm.Modal Then
                oTimer.Stop()
                sText = String.Join("|", oForm.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(oForm)))
                oForm.DialogResult = oAnswer
                Return
            End If
        Next
    End Sub
End Class
