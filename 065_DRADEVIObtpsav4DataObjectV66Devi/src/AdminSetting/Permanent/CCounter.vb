' Groups the counter settings: a Parameter.CSizeCounterSettingCollection and a
' Parameter.CFunctionCountSetting, both created in the constructor. Copy fills a new instance from
' each member's own Copy. The Equals overload returns True only when both members' Equals report a
' match, checking the size list first.
Namespace AdminSetting.Permanent


    Public Class CCounter
        '== Properties ====================================================
        Private mySizeCounterSettingList As Parameter.CSizeCounterSettingCollection
        Private myFunctionCountSetting As Parameter.CFunctionCountSetting

        '== Accessor ====================================================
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

        '== Constructor ===================================================
        Public Sub New()
            mySizeCounterSettingList = New Parameter.CSizeCounterSettingCollection
            myFunctionCountSetting = New Parameter.CFunctionCountSetting
        End Sub

        '== Public Methods ================================================
        Public Function Copy() As CCounter
            Dim ret As New CCounter
            With ret
                .SizeCounterSettingList = SizeCounterSettingList.Copy
                .FunctionCountSetting = FunctionCountSetting.Copy
            End With

            Return ret
        End Function

        ''' <summary>
        ''' An overload for the concrete type, not an override of Object.Equals, so it is not
        ''' reached through an Object reference and needs objInfo to be non-null. The collection's
        ''' own Equals decides whether the order and count of entries matter.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
            With objInfo
                If Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) Then Return False
                If Not Me.FunctionCountSetting.Equals(.FunctionCountSetting) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
