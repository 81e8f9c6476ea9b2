' Holds counter settings as two nested objects: a collection of size-counter settings and a
' function-count setting. Both start as new instances. Copy and Equals delegate to each object's
' own Copy and Equals, in the same order.
Namespace AdminSetting.Permanent
Public Class CCounter
#Region "Properties"
    Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection
    Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
        Get
            Return mySizeCounterSettingList
        End Get
        Set(ByVal Value As Parameter.CSizeCounterSettingCollection)
            mySizeCounterSettingList = Value
        End Set
    End Property
    Private myFunctionCountSetting As New Parameter.CFunctionCountSetting
    Public Property FunctionCountSetting() As Parameter.CFunctionCountSetting
        Get
            Return myFunctionCountSetting
        End Get
        Set(ByVal Value As Parameter.CFunctionCountSetting)
            myFunctionCountSetting = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    Public Overloads Function Copy() As CCounter
        Dim objInfo As New CCounter()

        With objInfo
            ' Each part goes through its own Copy, so the result does not receive this object's
            ' instances.
            .SizeCounterSettingList = SizeCounterSettingList.Copy()
            .FunctionCountSetting = FunctionCountSetting.Copy()
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
        With objInfo
            ' objInfo must not be Nothing, and both parts on this side must be set; the first
            ' mismatch returns False.
            If Not SizeCounterSettingList.Equals(.SizeCounterSettingList) Then Return False
            If Not FunctionCountSetting.Equals(.FunctionCountSetting) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
