' Converts abbreviated-dial address entries from the V401 data objects to the V32 ones. Each
' public method forwards its arguments unchanged to the same-named method of
' DataConvertV401.UnityToUnity.V401toV32.Address.CAbbr, so results, handling of Nothing and
' exceptions all come from that method. Single entries go through ConvertItem or the single-entry
' Convert. Whole collections go through CreateCollection, MoveCollection or the collection
' overload of Convert. The two private helpers, a send-mode check and a string-to-Boolean
' conversion, do their own work and keep no state.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV32.Address

    Public Class CAbbr

        Public Shared Function CreateCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            ' The delegated result is returned as is; this class adds no checking before or after
            ' the call.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">コピー開始元のインデックス位置</param>
        ''' <returns>コピーした件数</returns>
        Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection, _
        ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' CInt on an Integer leaves the value unchanged, so intStartIndex reaches the
            ' delegated method as given. destList is ByRef, so if that method also takes it ByRef
            ' and assigns a new collection, the caller's variable is updated.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CAbbr.MoveCollection(sourceList, destList, CInt(intStartIndex))
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   WhatIsMySendModeの結果から、他製品でＯＫな値かどうか
        '---------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) _
        As Boolean

            'この区分に該当する場合は、制限値未満
            Select Case source.WhatIsMySendMode()

                    'Fax非対応内容
                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.sendTypeInternet, _
                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.sendTypeIFaxDirect, _
                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.fcodeSmb
                    ' The Internet, IFaxDirect and fcodeSmb send modes give False. source must not
                    ' be Nothing, because calling WhatIsMySendMode on Nothing throws a
                    ' NullReferenceException before any Case is tested.
                    Return False
                    'どの区分にも該当しない場合は、制限値以上
                Case Else
                    ' Every other send-mode value gives True, including any enum value not named
                    ' in the Case above.
                    Return True
            End Select

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
            ' dest is ByRef here, so if the delegated method takes it ByRef and assigns a new
            ' object, the caller's variable changes as well as receiving the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CAbbr.ConvertItem(source, dest)
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   ブール値に変換する
        '   引数    :   strParam - "1" or "0"
        '   戻り値  :   ブール値
        '---------------------------------------------------------------------------
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Visual Basic compares Nothing as equal to "", so both an empty and a Nothing
            ' argument return False here before CBool sees them. CBool would throw
            ' InvalidCastException on an empty string.
            If strParam = "" Then Return False
            ' CBool accepts "True"/"False" and numeric text. For example, "1" gives True, "0"
            ' gives False, and any other non-zero number such as "2" also gives True. Text that is
            ' neither, such as "abc", throws InvalidCastException.
            Return CBool(strParam)
        End Function

        'Fax用
        Public Shared Function Convert( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection) As _
        DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
            ' This is the collection form of the conversion; the returned V32 collection comes
            ' entirely from the delegated method.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CAbbr.Convert(sourceList)
        End Function


        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As _
                DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
            ' This is the single-entry overload; Visual Basic picks it over the collection
            ' overload by the argument's declared type.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CAbbr.Convert(source)
        End Function

    End Class

End Namespace
