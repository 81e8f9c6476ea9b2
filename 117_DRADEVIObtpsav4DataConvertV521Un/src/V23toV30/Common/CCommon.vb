' Provides shared helpers for V23 to V30 conversion: it forwards edit-flag mapping to the v3
' library and turns text values into Boolean.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3


Namespace V23toV30.Common
#Region " CCommon "

    ''' <summary>
    ''' CCommonクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon


        ''' <summary>
        ''' Common名前空間で定義されていたEEditFlagをDevice.Common名前空間のEEditFlagに変換する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns> 変換されたEEditFlag</returns>
        ''' <remarks>サブクラスにて使用</remarks>
        Public Shared Function GetEditFlag _
                    (ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag _
                     ) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' The enum mapping between the two edit-flag types is done entirely by the library
            ' method.
            GetEditFlag = v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)

        End Function

        ''' <summary>
        ''' String型をBoolean型へ変換を行う
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            '空文字の場合
            If strParam = "" Then
                ' In Visual Basic, Nothing compares equal to "", so a null string also returns
                ' False here instead of reaching CBool.
                Return False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text, where "0" gives
                ' False and "1" gives True. Any other text, such as "yes", throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function


    End Class

#End Region

End Namespace
