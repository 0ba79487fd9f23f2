Imports NUnit.Framework

''' <summary>The small helpers: dates, amounts in words, year-months, trees, input checks.</summary>
<TestFixture>
Public Class HelperTests

    <Test>
    Public Sub LastDateInMonthKnowsLeapYearsAndMovesOn()
        Dim o As New ClientShare.DateFormat
        Assert.AreEqual("2024-02-29", o.PLastDateInMonth(2024, 2, ""))
        Assert.AreEqual("2023/03/01", o.PLastDateInMonth(2023, 2, 1, "yyyy/MM/dd"))
        Assert.AreEqual("2023-12-31", o.PGetDate(2024, 1, 1, -1, ""))
    End Sub

    <Test>
    Public Sub AmountInChineseCapitals()
        Dim o As New ClientShare.Transition
        Assert.AreEqual("壹拾万元整", o.PTransDecimalToChn(100000D))
        Assert.AreEqual("壹拾贰元零伍分", o.PTransDecimalToChn(12.05D))
        Assert.AreEqual("负壹仟零叁元叁角整", o.PTransDecimalToChn(-1003.3D))
    End Sub

    <Test>
    Public Sub YearMonthArithmeticCrossesYears()
        Dim o As New ClientShare.Transition
        Assert.AreEqual(202402, o.PComputeLastYM(202311, 3))
        Assert.AreEqual(202312, o.PComputeLastYM(202311, 1))
        Assert.AreEqual(3, o.PComputeYMBalance(202311, 202402))
        Assert.AreEqual("AZ", o.PTransNumToABC(52))
    End Sub

    <Test>
    Public Sub TreeIDsByLevel()
        Dim dt As New DataTable
        dt.Columns.Add("JID", GetType(Integer))
        dt.Columns.Add("JParentID", GetType(Integer))
        For Each a In {({1, 0}), ({2, 1}), ({3, 2}), ({4, 1}), ({5, 0})}
            dt.Rows.Add(a(0), a(1))
        Next
        Dim o As New ClientShare.TreeRelation
        Assert.AreEqual("0,1,5", o.PTreeID(dt, 0, 0))
        Assert.AreEqual("1,2,4", o.PTreeID(dt, 1, 1))
        Assert.AreEqual("1,2,3,4", o.PTreeID(dt, 1, 2))
        Assert.AreEqual("3,4", o.PTreeID(dt, 1, 3))
    End Sub

    <Test>
    Public Sub InputChecks()
        Dim o As New ClientShare.DataAnalyse
        Assert.IsTrue(o.PIsMonth("12"))
        Assert.IsFalse(o.PIsMonth("13"))
        Assert.IsFalse(o.PIsMonth("x"))
        Assert.IsFalse(o.PIsNumber("0"))
    End Sub

End Class
