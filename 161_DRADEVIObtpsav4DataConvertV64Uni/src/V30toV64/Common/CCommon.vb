' Shared helpers for the V30-to-V64 converters: they map a V3 edit flag onto the V4 enum and turn
' V3 string-typed switches into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports V3DataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V4DataObject = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V30toV64.Common

    Public Class CCommon

#Region "Methods"

        Public Shared Function GetEditFlag(ByVal objEditFlag As V3DataObject.Device.Common.CEnumDefine.EEditFlag) _
            As V4DataObject.Device.Common.CEnumDefine.EEditFlag

            ' Each recognised V3 flag maps to the V4 member of the same name; any other value
            ' falls to Case Else, where returning Nothing from an enum-typed function yields the
            ' enum's zero value.
            Select Case objEditFlag
                Case V3DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V4DataObject.Device.Common.CEnumDefine.EEditFlag.Appended

                Case V3DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V4DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case V3DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V4DataObject.Device.Common.CEnumDefine.EEditFlag.Modified

                Case V3DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V4DataObject.Device.Common.CEnumDefine.EEditFlag.Registered

                Case V3DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V4DataObject.Device.Common.CEnumDefine.EEditFlag.Registered

                Case V3DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V4DataObject.Device.Common.CEnumDefine.EEditFlag.Modified

                Case V3DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V4DataObject.Device.Common.CEnumDefine.EEditFlag.Registered

                Case Else
                    Return Nothing
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB a Nothing string also compares equal to "", so both a missing and an empty
            ' value give False; any other text goes to CBool, which accepts True or False in any
            ' case or a number (non-zero means True) and throws InvalidCastException for other
            ' text.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

#End Region

    End Class

End Namespace
