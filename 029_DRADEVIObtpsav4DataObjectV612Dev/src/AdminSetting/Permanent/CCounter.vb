' Groups the counter settings: a collection of size-counter entries and a function-count setting.
' Copy builds a new instance from each child's own Copy. Equals returns True only when both
' children's Equals agree, and it checks the size-counter collection first.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CCounter
#Region "メンバ変数"
        ''' <summary>
        ''' サイズカウンタ設定（複数情報）
        ''' </summary>
        Private mySizeCounterSettingList As New CSizeCounterSettingCollection
        ''' <summary>
        ''' 機能別カウント設定
        ''' </summary>
        Private myFunctionCountSetting As New CFunctionCountSetting
#End Region
#Region "プロパティ"
        ''' <summary>
        ''' サイズカウンタ設定（複数情報）
        ''' </summary>
        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                ' Returns the collection object itself, so adding or removing entries through it
                ' changes this counter setting.
                Return mySizeCounterSettingList
            End Get
            Set(value As CSizeCounterSettingCollection)
                mySizeCounterSettingList = value
            End Set
        End Property
        ''' <summary>
        ''' 機能別カウント設定
        ''' </summary>
        Public Property FunctionCountSetting() As CFunctionCountSetting
            Get
                Return myFunctionCountSetting
            End Get
            Set(value As CFunctionCountSetting)
                ' Stores the reference as given; Copy and Equals call methods on it, so it must
                ' not be Nothing when they run.
                myFunctionCountSetting = value
            End Set
        End Property
#End Region
#Region "メソッド"
        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCounter
            Dim Obj As New CCounter
            With Obj
                ' The collection is taken from its own Copy rather than assigned by reference, so
                ' later edits to the copy's list go through a separate object whenever that Copy
                ' returns a new one.
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
                .FunctionCountSetting = Me.FunctionCountSetting.Copy
            End With
            Return Obj
            Obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
            ' objInfo and both of this object's children must not be Nothing, because each check
            ' calls Equals on them.
            With objInfo
                If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then Return False
                If Me.FunctionCountSetting.Equals(.FunctionCountSetting) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
