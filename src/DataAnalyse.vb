''' <summary>
''' Checks one value against simple rules: present at all, a whole number within bounds, positive, a
''' month number, or non-zero. The numeric tests call IsNumeric before converting, so non-numeric
''' input returns False, and PIsPlusInt and PIsMonth build on the dot test in PIsInt.
''' </summary>
Public Class DataAnalyse
    ''' <summary>
    ''' DBNull is caught by the first test and Nothing has Len zero, so both give False through the
    ''' function's default return value.
    ''' </summary>
    Public Function PIsSubstantial(ByVal objAssay As Object) As Boolean
        If IsDBNull(objAssay) = False AndAlso Len(objAssay) > 0 Then

            PIsSubstantial = True
        End If
    End Function
    ''' <summary>
    ''' Int floors before the inclusive check: "3.7" with bounds 1 and 3 becomes 3 and passes, while
    ''' "-0.5" becomes -1.
    ''' </summary>
    Public Function PIsIntInField(ByVal oObject As Object, ByVal iMin As Integer, ByVal iMax As Integer) As Boolean
        Dim iCode As Integer
        PIsIntInField = False
        If IsNumeric(oObject) = True Then
            iCode = Int(oObject)
            If iCode >= iMin And iCode <= iMax Then
                PIsIntInField = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Scales, then floors: 1.25 with iExtendTimes 100 becomes 125 before the inclusive check.
    ''' </summary>
    Public Function PIsIntInField(ByVal oObject As Object, ByVal iMin As Integer, ByVal iMax As Integer, ByVal iExtendTimes As Integer) As Boolean
        Dim iCode As Integer
        PIsIntInField = False
        If IsNumeric(oObject) = True Then
            iCode = Int(oObject * iExtendTimes)
            If iCode >= iMin And iCode <= iMax Then
                PIsIntInField = True
            End If
        End If
    End Function

    ''' <summary>
    ''' The fraction is kept and both bounds are exclusive, so 2.5 passes between 2 and 3 but 2
    ''' fails.
    ''' </summary>
    Public Function PIsIntInField(ByVal oObject As Object, ByVal dMin As Decimal, ByVal dMax As Decimal) As Boolean
        Dim dCode As Decimal
        PIsIntInField = False
        If IsNumeric(oObject) = True Then
            dCode = CType(oObject, Decimal)
            If dCode > dMin And dCode < dMax Then
                PIsIntInField = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Judged by the text: "3.0" fails on its dot, while a Double 3.0, whose ToString is "3",
    ''' passes.
    ''' </summary>
    Public Function PIsInt(ByVal oObject As Object) As Boolean
        PIsInt = False
        If IsNumeric(oObject) = True Then
            If InStr(oObject.ToString, ".") = 0 Then
                PIsInt = True
            End If
        End If
    End Function
    Public Function PIsPlusInt(ByVal oObject As Object) As Boolean
        Dim iTmp As Integer
        PIsPlusInt = False
        If PIsInt(oObject) = True Then
            iTmp = CInt(oObject.ToString)
            If iTmp > 0 Then
                PIsPlusInt = True
            End If
        End If
    End Function
    Public Function PIsMonth(ByVal oObject As Object) As Boolean
        Dim iTmp As Integer
        PIsMonth = False
        If PIsInt(oObject) = True Then
            iTmp = CInt(oObject.ToString)
            If iTmp > 0 And iTmp < 13 Then
                PIsMonth = True
            End If
        End If
    End Function
    Public Function PIsPlus(ByVal oObject As Object) As Boolean
        Dim dTmp As Decimal
        PIsPlus = False
        If IsNumeric(oObject) = True Then
            dTmp = CDec(oObject.ToString)
            If dTmp > 0 Then
                PIsPlus = True
            End If
        End If
    End Function
    Public Function PIsNumber(ByVal oObject As Object) As Boolean
        Dim dTmp As Decimal
        PIsNumber = False
        If IsNumeric(oObject) = True Then
            dTmp = CDec(oObject.ToString)
            If dTmp <> 0 Then
                PIsNumber = True
            End If
        End If
    End Function
End Class
