' Declares a V2.0-to-V3.0 helper whose GetEditFlag takes a V2.0 edit flag and returns a locally
' declared V3.0 edit-flag variable, without assigning it first.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.Common
    ' 機能：Common処理を提供するクラス
    ''' <summary>
    ''' Common処理を提供するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon


        ' 機能：EEditFlag を返す
        '
        ' 返値：EEditFlag 
        '
        ' 機能説明：EEditFlag を返す

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return (objResult)
        End Function
    End Class
End Namespace
