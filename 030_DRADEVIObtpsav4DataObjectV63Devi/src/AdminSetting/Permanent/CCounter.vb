' Groups a size-counter collection and a function-count setting, with a deep Copy and a typed
' Equals. Both delegate to the nested objects' own Copy and Equals, so neither nested value may be
' Nothing. How two collections compare is decided by CSizeCounterSettingCollection.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CCounter
Public Sub New()

End Sub

  Private mySizeCounterSettingList As New CSizeCounterSettingCollection
  Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
    Get
      Return Me.mySizeCounterSettingList
    End Get
    Set(ByVal Value As CSizeCounterSettingCollection)
      Me.mySizeCounterSettingList = Value
    End Set
  End Property

  Private myFunctionCountSetting As New CFunctionCountSetting
  Public Property FunctionCountSetting() As CFunctionCountSetting
    Get
      Return Me.myFunctionCountSetting
    End Get
    Set(ByVal Value As CFunctionCountSetting)
      Me.myFunctionCountSetting = Value
    End Set
  End Property

  Public Function Copy() As CCounter
    Dim copyobj As New CCounter

    With copyobj
      .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
      .FunctionCountSetting = Me.FunctionCountSetting.Copy()
    End With

    Return copyobj

  End Function

  ''' <summary>
  ''' objInfo must not be Nothing; a difference in the size-counter collections returns False before
  ''' the function-count settings are compared.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
    With objInfo
      If Not (Me.SizeCounterSettingList.Equals(.SizeCounterSettingList)) Then Return False

      If Not (Me.FunctionCountSetting.Equals(.FunctionCountSetting)) Then Return False
    End With

    Return True

  End Function

End Class
End Namespace
