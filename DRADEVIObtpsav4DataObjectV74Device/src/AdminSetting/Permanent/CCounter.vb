' Holds the counter settings: a size-counter collection and a function-count setting, both created
' with the instance so neither starts as Nothing. Copy builds a new CCounter and replaces each
' member with that member's own Copy result. Equals compares the same two members in that order
' and returns False at the first mismatch.
Namespace AdminSetting.Permanent
Public Class CCounter

#Region "Member Variable"
    Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection
    Private myFunctionCountSetting As New Parameter.CFunctionCountSetting

#End Region


#Region "Public Properties"

    Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
        Get
            Return mySizeCounterSettingList
        End Get
        Set(ByVal Value As Parameter.CSizeCounterSettingCollection)
            mySizeCounterSettingList = Value
        End Set
    End Property

    Public Property FunctionCountSetting() As Parameter.CFunctionCountSetting
        Get
            Return myFunctionCountSetting
        End Get
        Set(ByVal Value As Parameter.CFunctionCountSetting)
            myFunctionCountSetting = Value
        End Set
    End Property

#End Region


#Region "Public Function"

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Copy()
    '機能/目的      : オブジェクトの複製を作成する。
    '               : 
    '引数　　　　　 : なし
    '               : 
    '戻り値         : CCounter クローン
    '------------------------------------------------------------------------------------------------
    Public Function Copy() As CCounter
        Dim _NewObj As CCounter = New CCounter()
        ' The clone holds whatever each member's Copy returns, not Me's member objects themselves;
        ' how deep each copy goes is up to the member types.
        _NewObj.SizeCounterSettingList = Me.SizeCounterSettingList.Copy
        _NewObj.FunctionCountSetting = Me.FunctionCountSetting.Copy()
        Return _NewObj
    End Function

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CCounter)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CCounter 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
        ' objInfo must not be Nothing. Because this is an Overloads with a CCounter parameter, it
        ' is chosen only for a CCounter-typed argument; a call through an Object reference binds
        ' to Object.Equals instead.
        Dim _objInfo As CCounter = objInfo

        If Not Me.SizeCounterSettingList.Equals(_objInfo.SizeCounterSettingList) Then Return False
        If Not Me.FunctionCountSetting.Equals(_objInfo.FunctionCountSetting) Then Return False

        _objInfo = Nothing
        Return True
    End Function


#End Region

End Class
End Namespace
