' Wraps a single CUsbList, duplicating it through CUsbList.Copy and comparing through
' CUsbList.Equals. objInfo passed to Equals must not be Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CBox
Public Sub New()

End Sub

  Private myUsbList As New CUsbList
  Public Property UsbList() As CUsbList
    Get
      Return Me.myUsbList
    End Get
    Set(ByVal Value As CUsbList)
      Me.myUsbList = Value
    End Set
  End Property

  Public Function Copy() As CBox
    Dim copyobj As New CBox

    With copyobj
      .UsbList = Me.UsbList.Copy()
    End With

    Return copyobj

  End Function

  Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
    With objInfo
      If Not (Me.UsbList.Equals(.UsbList)) Then Return False
    End With

    Return True

  End Function

End Class
End Namespace
