' Maps a _V345 Common EEditFlag value to the _V64 EEditFlag by matching member names case by case,
' so the result does not depend on the two enums sharing underlying numbers.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common

Imports _V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports _V345_Device = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports _V345_Common = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V345toV64.Common
Public Class CCommon

    ''' <summary>
    ''' Seven named members are matched. Any other value reaches Case Else, where Nothing becomes
    ''' the destination enum's zero value, whichever member, if any, carries it.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As _V345_Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case _V345_Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case _V345_Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case _V345_Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case _V345_Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case _V345_Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case _V345_Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case _V345_Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
                Return Nothing
        End Select
    End Function

End Class
End Namespace
