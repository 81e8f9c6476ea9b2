' Bundles the counter settings, a CSizeCounterSettingCollection and a CFunctionCountSetting, both
' created with the instance. Copy gives the new counter its own duplicates of each through their
' Copy methods, and Equals is True only when both parts report equal through their own Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CCounter
        Dim mySizeCounterSettingList As CSizeCounterSettingCollection = New CSizeCounterSettingCollection
        Dim myFunctionCountSetting As CFunctionCountSetting = New CFunctionCountSetting
        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                Return Me.mySizeCounterSettingList
            End Get
            Set(ByVal Value As CSizeCounterSettingCollection)
                Me.mySizeCounterSettingList = Value
            End Set
        End Property
        Public Property FunctionCountSetting() As CFunctionCountSetting
            Get
                Return Me.myFunctionCountSetting
            End Get
            Set(ByVal Value As CFunctionCountSetting)
                Me.myFunctionCountSetting = Value
            End Set
        End Property
        Public Function Copy() As CCounter
            Dim ret As New CCounter
            With ret
                ' Copy is called without parentheses, which Visual Basic accepts as a normal call;
                ' the collection's Copy decides how deeply its items are duplicated.
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
                .FunctionCountSetting = Me.FunctionCountSetting.Copy
            End With
            Return (ret)
        End Function
        ''' <summary>
        ''' Neither objInfo nor this instance's two parts may be Nothing, since each check calls
        ''' Equals on them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            With objInfo
                If Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) Then Return (False)
                If Not Me.FunctionCountSetting.Equals(.FunctionCountSetting) Then Return (False)
            End With
            Return (True)
        End Function
    End Class
End Namespace
