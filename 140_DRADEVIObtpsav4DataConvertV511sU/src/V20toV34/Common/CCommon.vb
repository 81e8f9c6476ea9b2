' Maps the v2.0 edit-flag enum to the v3.4 edit-flag enum.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace V20toV34.Common
    ''' <summary>
	''' Commonオブジェクトに対してのコンバートを実行する
	''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EEditFlagをコンバートする
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) _
                As v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            ' The argument objEditFlag is never read. Assigning Nothing to an enum variable gives
            ' its zero value, so every call returns the v3.4 enum member whose value is 0,
            ' whatever flag is passed in.
            Dim objEditFlagv4 As v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag = Nothing

            Return objEditFlagv4

        End Function

    End Class

End Namespace
