' Maps the V23 edit-flag enumeration to its V30 counterpart through the V30 data-convert library,
' and turns strings into Boolean values.
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DataObjectV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V23toV30.Common
    Public Class CCommon

        ''' <summary>
        '''  EEditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag">変換前EEditFlag種別(V2)</param>
        ''' <returns>変換後EEditFlag種別(V30)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23Param.EEditFlag) As DataObjectV30Param.EEditFlag
            ' The enum mapping is done entirely by the library's GetEditFlag.
            GetEditFlag = DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function


        ''' <summary>
        ''' boolean型の変換
        ''' </summary>
        ''' <param name="strParam">数値を定義した文字列(V2)</param>
        ''' <returns>boolean型値(V2)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Visual Basic string comparison treats Nothing as equal to "", so both an empty
            ' string and Nothing return False.
            If (strParam = "") Then
                Return False
            Else
                ' CType from String to Boolean accepts "True" or "False" in any letter case, and
                ' numeric text where zero is False and any other number True: "0" gives False and
                ' "1" gives True. Other text throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function
    End Class
End Namespace
