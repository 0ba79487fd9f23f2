Imports NUnit.Framework

''' <summary>uscTextBox, the code box of the query forms: the typed code becomes the JID of its row.</summary>
<TestFixture>
Public Class UseControlTests

    <Test>
    Public Sub CodeBoxTurnsCodeIntoIDWithinItsCondition()
        Dim oData As New ClientDataManage.ClientData
        oData.PRunSelectCmdNoReturn("DELETE FROM TDepartment WHERE JID IN (9701, 9702)")
        oData.PRunSelectCmdNoReturn("INSERT INTO TDepartment (JID, JClassCode, JClassName, JParentID, JDeptType) VALUES (9701, 'UT01', 'Dept one', -1, 0), (9702, 'UT02', 'Dept two', -1, 1)")
        ' The settings of BasicDataSeekForm's idxJUseDeptID.
        Dim idx As New UseControlLibrary.uscTextBox With {.uTableName = "TDepartment", .uCodeField = "JClassCode", .uNameField = "JClassName",
            .uFieldsColName = "JID, JClassCode, JClassName", .uAppendCondition = "(JID IN (SELECT JID FROM TDepartment WHERE JParentID = -1 AND JDeptType = 0))"}
        idx.Text = "ut01"
        Assert.AreEqual(9701, idx.uValue)
        idx.Text = "UT02"
        Assert.AreEqual(0, idx.uValue, "outside uAppendCondition")
        idx.Text = "NOSUCH"
        Assert.AreEqual(0, idx.uValue)
    End Sub

End Class
