Namespace V32toV63.Common
    ''' <summary>
    ''' üè¿
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each older flag to the newer member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            Dim enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.[Nothing]
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.[Nothing]
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.E01_PlaceHolder
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.E01_PlaceHolder
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.E03_Remove
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.E03_Remove
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.E04_Reset
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.E04_Reset
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.E05_Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.E05_Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.E06_Saved
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.E06_Saved
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.E07_Obtained
                    Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.E07_Obtained
            End Select
            ' An older value not listed above falls through and returns the newer enum's zero
            ' value, whatever member that is.
            Return enmEditFlag
        End Function

        ''' <summary>
        ''' §“¼ 0ûÀÍ¸Ò"String"Õ"True"¤Üýæã¯Ù¨Óé"False"¤Üýæã¯þ
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB, Nothing compares equal to "", so both an empty string and Nothing give False.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and numeric text, where any
                ' nonzero number is True. Any other text throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If

        End Function

    End Class
End Namespace
