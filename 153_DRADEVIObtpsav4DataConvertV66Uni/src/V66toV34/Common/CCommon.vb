Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Namespace V66toV34.Common
''' <summary>
''' Maps each edit flag of the newer format to the flag of the same name in the older one.
''' </summary>
Public Class CCommon

    Public Shared Function GetEditFlag( _
        ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

        ' A value not listed falls out of the Select. The function then returns the enum's
        ' default, since a VB function that reaches its end without Return yields the default of
        ' its type.
        Select Case objEditFlag

            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag._None_
                Return CEnumDefine.EEditFlag._None_

            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Added
                Return CEnumDefine.EEditFlag.Added

            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Updated
                Return CEnumDefine.EEditFlag.Updated

            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted

            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Received
                Return CEnumDefine.EEditFlag.Received

            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.DoneCreateUser
                Return CEnumDefine.EEditFlag.DoneCreateUser

            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.DoneUpdateUser
                Return CEnumDefine.EEditFlag.DoneUpdateUser
        End Select

    End Function

End Class
End Namespace
