''' <summary>
''' Lays out a container's child controls in a grid and sizes containers to fit their children. The
''' grid starts at the shared origin x, y and steps by ixRemove across and iyRemove down, so callers
''' set these four fields before PAutoDispose or PSingleDispose. PAutoDispose numbers only visible
''' children, and PGetHightOfContainer fits the height to the last visible child.
''' </summary>
Public Class ControlFix
    Public x As Integer
    Public y As Integer
    Public ixRemove As Integer
    Public iyRemove As Integer

    Public Sub PContainerHeight(ByVal oContainer As Control, ByVal oLastConTrolOf As Control, ByVal iySpace As Integer)
        ' New height reaches the child's bottom edge plus iySpace, e.g. Y 40, height 20, space 5
        ' gives 65.
        oContainer.Height = oLastConTrolOf.Location.Y + oLastConTrolOf.Height + iySpace
    End Sub

    Public Sub PGetHightOfContainer(ByVal oContainerControl As Control, ByVal iySpace As Integer)
        For n As Integer = 0 To oContainerControl.Controls.Count - 1
            ' Scans from the last child backward, so the last visible one sets the height; with
            ' none visible the height is unchanged.
            If oContainerControl.Controls(oContainerControl.Controls.Count - 1 - n).Visible = True Then
                n = oContainerControl.Controls.Count - 1 - n
                PContainerHeight(oContainerControl, oContainerControl.Controls(n), iySpace)
                Exit For
            End If
        Next
    End Sub
    Public Sub PSingleDispose(ByVal oControl As Control, ByVal iControlNum As Integer, ByVal iColumns As Integer)
        ' Slots are 1-based and fill rows left to right; slot 5 with 3 columns gives column 1, row
        ' 1, so x + ixRemove, y + iyRemove. iColumns must be positive.
        oControl.Location = New Point(x + (((iControlNum - 1) Mod iColumns) * ixRemove), y + (Int((iControlNum - 1) / iColumns) * iyRemove))
    End Sub
    Public Function PAutoDispose(ByVal oContainer As Control, ByVal iColumns As Integer) As Integer
        Dim iControlNum As Integer = 1
        For n As Integer = 0 To oContainer.Controls.Count - 1
            If oContainer.Controls(n).Visible = True Then
                PSingleDispose(oContainer.Controls(n), iControlNum, iColumns)
                iControlNum += 1
            End If
        Next
        ' Equals one more than the number of visible children placed.
        Return iControlNum
    End Function
    Public Sub PSingleDisplay(ByVal oControl As Control, ByVal bIsDisplay As Boolean)
        If bIsDisplay = True Then
            oControl.Visible = True
        ElseIf bIsDisplay = False Then
            oControl.Visible = False
        End If
    End Sub
    Public Sub PHideAllControlsOfContainer(ByVal oContainer As Control)
        For n As Integer = 0 To oContainer.Controls.Count - 1
            PSingleDisplay(oContainer.Controls(n), False)
        Next
    End Sub
    Public Sub PChangeYToLastControl(ByVal oControl As Control, ByVal oLastConTrol As Control, ByVal iySpace As Integer)
        oControl.Location = New Point(oControl.Location.X, oLastConTrol.Location.Y + oLastConTrol.Height + iySpace)
    End Sub
    Public Function PGetTrueRadioButtonName(ByVal oContainer As Object) As String
        Dim iCheck As Integer
        For iCheck = 0 To oContainer.Controls.Count - 1
            ' Late-bound, so each child checked before a match must expose Checked.
            If oContainer.Controls.Item(iCheck).Checked = True Then
                Exit For
            End If
        Next
        ' iCheck equals Count only when no child was checked.
        If iCheck >= oContainer.Controls.Count Then Return String.Empty
        Return oContainer.Controls.Item(iCheck).Name
    End Function
End Class
