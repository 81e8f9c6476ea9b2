' Holds two counter-related settings, a size-counter setting collection and a function-count
' setting, each created when the object is constructed. Copy returns a new CCounter whose two
' members are the members' own copies. Equals checks the collection first and then the
' function-count setting.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CCounter

        Private mySizeCounterSettingList As New CSizeCounterSettingCollection()
        Private myFunctionCountSetting As New CFunctionCountSetting()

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
            ' A new CCounter whose default members are replaced below, so the clone shares neither
            ' member object with this instance.
            Dim copySizeCounterSettingList As New CCounter()
            With copySizeCounterSettingList
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
                .FunctionCountSetting = Me.FunctionCountSetting.Copy()
            End With
            Return copySizeCounterSettingList
        End Function

        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            Dim CommoninfoDest As CCounter = objInfo

            ' Uses the collection's own Equals. objInfo must not be Nothing, because its member is
            ' read directly.
            If Not Me.SizeCounterSettingList.Equals(CommoninfoDest.SizeCounterSettingList) Then Return False
            If Not Me.FunctionCountSetting.Equals(CommoninfoDest.FunctionCountSetting) Then Return False

            Return True
        End Function
    End Class
End Namespace
