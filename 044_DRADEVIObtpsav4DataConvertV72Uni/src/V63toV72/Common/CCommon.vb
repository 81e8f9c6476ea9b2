' Maps a V63 edit flag onto the V72 edit flag that has the same member name. Because the Select
' Case matches by name and not by numeric value, the result stays correct even if the two enums
' number their members differently.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine

Namespace V63toV72.Common
Public Class CCommon

    ''' <summary>
    ''' Seven members are matched explicitly, one case each; for example, V63 Deleted returns V72
    ''' Deleted and V63 OnErrorDuplicate returns V72 OnErrorDuplicate.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag
        Dim retEditFlag As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' Reached only for a value outside the seven cases; retEditFlag is never assigned, so the
        ' result is the V72 enum's default value.
        Return retEditFlag

    End Function

End Class
End Namespace
