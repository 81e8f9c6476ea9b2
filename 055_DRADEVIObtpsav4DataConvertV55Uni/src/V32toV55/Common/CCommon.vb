' Holds shared helpers that the v32-to-v55 converters call for leaf values. GetEditFlag maps a v32
' edit flag to the v55 enum member with the same name, and ChengeBoolean turns the v32 text flags
' into Booleans. Neither keeps state, so they can be called from any converter in any order.
Namespace V32toV55.Common

    Public Class CCommon
#Region "Method"

#Region "GetEditFlag"
        ''' <summary>
        '''   編集フラグ取得
        ''' </summary>
        ''' <param name="objEditFlag"> 編集フラグ</param>
        ''' <returns> 新編集フラグ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            ' Left at the enum's zero value unless a Case matches, so a v32 flag outside the
            ' listed members comes back as that default rather than raising an error.
            Dim objResultEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            ' Switech objEditFlag
            Select Case objEditFlag
                ' Case Update
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Set objResultEditFlag Update
                    objResultEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Case No
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    ' Set objResultEditFlag No
                    objResultEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    ' Case Add
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    ' Set objResultEditFlag Add
                    objResultEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    ' Case Delete
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' Set objResultEditFlag Delete
                    objResultEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' Case Replace
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Set objResultEditFlag Replace
                    objResultEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Case Copy
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    ' Set objResultEditFlag Copy
                    objResultEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    ' Case Merge
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    ' Set objResultEditFlag Merge
                    objResultEditFlag = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
            ' return objResultEditFlag
            Return objResultEditFlag
        End Function
#End Region

#Region "ChengeBoolean"
        ''' <summary>
        ''' 文字列から論理値へ変換する
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>論理値（文字列が空の場合、False）</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also equals "", so both an empty flag and a missing
            ' flag give False instead of reaching the conversion below.
            If strParam = "" Then
                Return False
            Else
                ' CType follows Visual Basic string-to-Boolean rules: "True" and "false" convert
                ' by name in any letter case, and numeric text gives True when non-zero (for
                ' example "1" gives True and "0" gives False). Any other text, such as "yes",
                ' throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function
#End Region

#End Region

    End Class

End Namespace
