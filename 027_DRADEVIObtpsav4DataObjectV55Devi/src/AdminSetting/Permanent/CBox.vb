' Wraps a single CUsbList of USB box entries. Copy returns a new CBox holding UsbList.Copy, and
' Equals delegates to CUsbList.Equals, so both need UsbList, and for Equals the argument too, to
' be non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' BoxのUSBボックスを管理するクラス
''' </summary>
Public Class CBox

    ''' <summary>
    ''' コピー
    ''' </summary>
    Public Function Copy() As CBox
        Dim _Obj As New CBox
        With _Obj
            .UsbList = Me.UsbList.Copy
        End With
        Return _Obj
    End Function

    ''' <summary>
    ''' 比較メソッド.
    ''' </summary>
    ''' <param name="objInfo">比較する対象</param>
    Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
        With objInfo
            If Not (Me.UsbList.Equals(.UsbList)) Then Return False
        End With
        Return True
    End Function

#Region "Properties"
    ''' <summary>
    ''' Created empty with the object, so a fresh CBox can be copied and compared without setting
    ''' UsbList first.
    ''' </summary>
    Private myUsbList As New CUsbList
    Public Property UsbList() As CUsbList
        Get
            Return myUsbList
        End Get
        Set(ByVal value As CUsbList)
            myUsbList = value
        End Set
    End Property
#End Region

End Class
End Namespace
