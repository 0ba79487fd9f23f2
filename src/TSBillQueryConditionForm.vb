' Declares state for a form derived from UISupportForm, as one part of a partial class: integers,
' strings, a Boolean, a DataSet and a pair of dates, none of them initialized here.
Partial Public Class TSBillQueryConditionForm
    Inherits UISupportForm
#Region "全局变量"
    Public iBillFunctionID As Integer
    Protected iJIDChange As Integer
    Protected x As Integer
    Protected y As Integer
    Protected ixRemove As Integer
    Protected iyRemove As Integer
    Public sDateSpace As String
    Public iSeekDeptID As Integer
    Public bIsCarryOut As Boolean
    Public iSeekType As Integer
    Private iPayCollectID As Integer
    Public iState As Integer
    ''' <summary>
    ''' Stays Nothing until a DataSet is assigned, so its members can't be used before then.
    ''' </summary>
    Protected oTempDataset As DataSet
    Protected iAccMark As Integer
    Public sMaxSupClientClassCon As String
    Public sMaxBankClassCon As String
    Public iSeleBillFunctionID As Integer
    Public iLevel1 As Integer
    Public iLeve12 As Integer
    Private sGridTName As String
    ''' <summary>
    ''' Until assigned, both dates hold Date's default value, midnight on 1 January 0001.
    ''' </summary>
    Public dBeginDate As Date
    Public dEndDate As Date
#End Region

    Public iCardType As Integer
    Public sStartAccCode As String
    Public sOverAccCode As String
    Public sStartCon As String

    'Windows Form Designer 所必需的
    Private components As System.ComponentModel.IContainer

End Class
