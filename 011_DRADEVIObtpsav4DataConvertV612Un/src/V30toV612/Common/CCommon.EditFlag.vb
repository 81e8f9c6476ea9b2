' Maps a version 3.0 edit flag to the version 6.1.2 enum by a plain CType cast. Members are
' matched by underlying numeric value, not by name, and a value with no counterpart passes through
' unchanged rather than failing.
Namespace V30toV612.Common
    Public Class CCommon

#Region " Convert Common "

        ''' <summary>
        ''' EditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            Return CType(objEditFlag, DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag)

        End Function

#End Region

    End Class
End Namespace
