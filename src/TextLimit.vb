' Checks and restricts what users type into TextBoxes. On a bad value each check passes a numeric
' message id to the shared MsgShow object and returns focus to the box, and some checks also
' overwrite the text. PDecimalLimit filters keys from a KeyPress handler, while the PAskFor
' routines judge the finished text.
Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Public Class TextLimit
    ''' <summary>
    ''' One MsgShow instance serves every check in this object, each failure calling PMsgIDFromXml
    ''' with that check's id.
    ''' </summary>
    Private objmsg As New SystemShare.MsgShow

    '*******************************************
    '函数名称：PAskForInt
    '使用说明：判断是否有非空的整数值
    '参数说明：IN/OUT    txtControl    当前控件
    '输入参数：非空整数
    '*******************************************
    Public Sub PAskForInt(ByVal txtControl As TextBox)
        Try
            ' An exact "0" is rejected first.
            If Trim(txtControl.Text) = "0" Then
                objmsg.PMsgIDFromXml(60124)
                txtControl.Focus()
                Exit Sub
            Else
                ' Convert.ToInt32 throws for text that is not an integer, which lands in the
                ' Catch. A non-zero result then goes through the sign test, so "-5" reports 60124
                ' and "12" passes silently.
                If Convert.ToInt32(txtControl.Text) Then
                    If CDbl(Trim(txtControl.Text)) < 0 Then
                        objmsg.PMsgIDFromXml(60124)
                        txtControl.Focus()
                    End If
                End If
            End If
        Catch err As Exception
            objmsg.PMsgIDFromXml(60124)
            txtControl.Focus()
            Exit Sub
        End Try
    End Sub
    '*******************************************
    '函数名称：PAskForDecimal
    '使用说明：判断是否有非空的小数值
    '参数说明：IN/OUT    txtControl    当前控件
    '输入参数：非空的小数
    '*******************************************
    Public Sub PAskForDecimal(ByVal txtControl As TextBox)
        Try
            If Trim(txtControl.Text) = "0" Then
                objmsg.PMsgIDFromXml(60126)
                ' The rejected "0" is replaced with "0.0" so the box keeps a decimal-looking
                ' default.
                txtControl.Text = "0.0"
                txtControl.Focus()
                Exit Sub
            Else
                ' Text that is not a decimal makes Convert.ToDecimal throw and lands in the Catch.
                ' Negative values are rejected below; a zero such as the "0.0" written back on
                ' failure passes.
                If Convert.ToDecimal(txtControl.Text) Then
                    If CDec(Trim(txtControl.Text)) <= 0 Then
                        objmsg.PMsgIDFromXml(60126)
                        txtControl.Text = "0.0"
                        txtControl.Focus()
                        Exit Sub
                    End If
                End If
            End If
        Catch err As Exception
            objmsg.PMsgIDFromXml(60126)
            txtControl.Text = "0.0"
            txtControl.Focus()
            Exit Sub
        End Try

    End Sub
    '*******************************************
    '函数名称：PAskForYear
    '使用说明：判断是否有非空的年份数
    '参数说明：IN    txtJYear      当前控件
    '输入参数：年份
    '*******************************************
    Public Sub PAskForYear(ByVal txtJYear As TextBox)
        Try
            ' IsNumeric screens out text such as "" or "abc" first. With Option Strict Off the Int
            ' comparison turns the string into a number, so "2023" passes and "2023.5" reports
            ' 60071.
            If IsNumeric(Trim(txtJYear.Text)) Then
                If Int(Trim(txtJYear.Text)) = Trim(txtJYear.Text) And _
                    Trim(txtJYear.Text) <> "" Then
                    Exit Sub
                Else
                    objmsg.PMsgIDFromXml(60071)
                    txtJYear.Focus()
                End If
            Else
                objmsg.PMsgIDFromXml(60071)
                txtJYear.Focus()
            End If

        Catch err As Exception
            objmsg.PMsgIDFromXml(60071)
            txtJYear.Focus()
            Exit Sub
        End Try
    End Sub
    '*******************************************
    '函数名称：PAskForMonth
    '使用说明：判断是否有非空的月份数
    '参数说明：IN    txtJMonth     当前控件
    '输入参数：月份
    '*******************************************    
    Public Sub PAskForMonth(ByVal txtJMonth As TextBox)
        Try
            If IsNumeric(Trim(txtJMonth.Text)) Then
                ' A month must be a whole number from 1 to 12 inclusive: "7" passes, while "0",
                ' "13" and "7.5" all report 60072.
                If Int(Trim(txtJMonth.Text)) = Trim(txtJMonth.Text) And _
                              Trim(txtJMonth.Text) >= 1 And _
                              Trim(txtJMonth.Text) <= 12 Then
                    Exit Sub
                Else
                    objmsg.PMsgIDFromXml(60072)
                    txtJMonth.Focus()
                End If
            Else
                objmsg.PMsgIDFromXml(60072)
                txtJMonth.Focus()
            End If
        Catch err As Exception
            objmsg.PMsgIDFromXml(60072)
            txtJMonth.Focus()
            Exit Sub
        End Try

    End Sub
    '*******************************************
    '函数名称：PDecimalLimit
    '使用说明：限制单个“.”，只能输入数字
    '参数说明：IN/OUT    txtControl        控件名
    '*******************************************
    Public Sub PDecimalLimit(ByVal txtControl As TextBox, ByVal e As KeyPressEventArgs)
        Dim iDotNum As Boolean
        ' Like "*.*" is true when the text already holds a dot anywhere, which blocks a second
        ' dot.
        If txtControl.Text Like "*.*" Then
            iDotNum = True
        End If

        ' A key gets through only if it is a digit, a dot while none is present, or backspace
        ' (Chr(8)). Setting Handled drops every other key, including a minus sign.
        If Not (e.KeyChar Like "[0-9]" _
        Or Not iDotNum And e.KeyChar = "." _
        Or e.KeyChar = Chr(8)) Then
            e.Handled = True
        End If
    End Sub
    '*******************************************
    '函数名称：PAskForDecimal
    '使用说明：判断是否有非空的整数值，或者大于0的小数
    '参数说明：IN/OUT    txtControl    当前控件
    '参数说明：IN        iValueType     0-数值，1-单价
    '输入参数：非空整数或者非0小数
    '*******************************************
    Public Function PAskForDecimal(ByVal txtControl As TextBox, ByVal iValueType As Integer) As Boolean
        ' This overload is chosen by the extra argument. Type 0 accepts anything IsNumeric
        ' accepts, and type 1 also needs a value of zero or more. Any other type returns False
        ' with no message and leaves the text unchanged.
        Dim bResult As Boolean
        bResult = False
        If IsNumeric(txtControl.Text) Then
            Select Case iValueType
                Case 0
                    bResult = True
                Case 1
                    If CDec(txtControl.Text) >= 0 Then
                        bResult = True
                    End If
            End Select

        End If

        ' Each failing type has its own id, 60308 or 60309. The text is reset to "0", which passes
        ' both types.
        If bResult = False And iValueType = 0 Then
            objmsg.PMsgIDFromXml(60308)
            txtControl.Text = "0"
            txtControl.Focus()
        ElseIf bResult = False And iValueType = 1 Then
            objmsg.PMsgIDFromXml(60309)
            txtControl.Text = "0"
            txtControl.Focus()
        End If
        Return bResult
    End Function
End Class
