' Turns an authentication-device setting and a per-user track setting into serialized XML strings.
' Each function works on the object returned by Copy of its argument and sets to Nothing the parts
' that do not apply to the chosen authentication type, card type or disabled limit. It then passes
' the object to CXmlSerializeUtility.GetSerializedXml with the caller's namespace. The
' device-setting function also patches the resulting text: it inserts ArraySize elements, strips
' wrapper and empty tags, and renames EnableCardType2. Both functions return an empty string when
' anything inside their Try block fails.
Option Strict On

Imports System.IO

Imports Dot4 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' AuthD_PutAuthDeviceSetting用メッセージを取得
        ''' </summary>
        ''' <param name="AuthDeviceSetting">認証デバイス設定</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <returns>シリアライズ文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDeviceSettingMessage(ByVal AuthDeviceSetting As Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal MessageNamespace As String) As String
            ' Only the error trace in the Catch block uses this name, so logged failures can be
            ' told apart from those of other message builders.
            Const cFunctionName As String = "GetAuthDeviceSettingMessage"
            Dim Writer As StringWriter = New StringWriter
            ' This line runs before the Try block, so a Nothing argument throws to the caller
            ' instead of producing an empty string. Every pruning step below changes the Copy
            ' result, not the AuthDeviceSetting argument. Case Else reads the argument again to
            ' rebuild the card part.
            Dim CopyAuthDeviceSetting As Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting = AuthDeviceSetting.Copy

            ' These flags are set only by the EnableCardTypeList scan further down. They then
            ' decide which per-card auth-info entries of IccAuthenticatonSetting are kept.
            Dim FelicaFlag As Boolean = False                   'FelicaフラグOnオフ
            Dim SsfcFlag As Boolean = False                     'SSFCフラグOnオフ
            Dim fcfGeneralFlag As Boolean = False               'Fcf(General)フラグOnオフ
            Dim fcfCampusFlag As Boolean = False                'Fcf(Campus)フラグOnオフ
            Dim FelicaPrivate As Boolean = False                'FelicaPrivateフラグOnオフ
            Dim MifareUid As Boolean = False                    'MifareUidフラグOnオフ
            Dim MifarePid As Boolean = False                    'MifarePidフラグOnオフ
            Dim AndroidFlag As Boolean = False                  'ANDROIDフラグOnオフ
            Try

                ' The first Case whose value matches AuthDataType decides which sub-settings are
                ' dropped before serialization. A branch that reaches into CardAuthSetting or
                ' CardAuthAttributeSetting throws when that object is Nothing, and the Catch then
                ' turns the whole call into an empty string.
                Select Case CopyAuthDeviceSetting.AuthDataType
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        ' For this type the whole card part is removed. The post-processing block
                        ' after the Select also skips this type, so no card-type pruning or
                        ' ArraySize for EnableCardTypeList comes from it.
                        CopyAuthDeviceSetting.CardAuthSetting = Nothing
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        'カード認証ならカード以外はすべてnull
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    ' Both biometric data and card attributes are dropped, but CardAuthSetting
                    ' itself stays. This is why the Multiple branch after serialization finds no
                    ' attribute setting to count discrimination codes from.
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        'カードorBioならカード以外はすべてnull
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        'カードandBioならカード以外はすべてnull
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    ' Only some attribute sub-settings are cleared here. Any attribute not named
                    ' in this list, such as HidIClass, is still serialized.
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing
                    ' Both the biometric and the card parts are set to Nothing. With
                    ' CardAuthSetting gone, the post-processing block below is skipped.
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting = Nothing
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric, _
                         Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        '生体用デバイスならカード以外はすべてnull
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    ' Of the attribute sub-settings this method names, MifarePid is left in place
                    ' here. FcfCampus below keeps LegicPid instead.
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        'Fcf(General)
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing          'HidIClass
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing               'SSFC
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing           'LegicPid
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing      '[S1]
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing            'MiFareE
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing         'HidIClassE
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing      'HidIClassSeos
                    ' This matches the FcfGeneral list except that MifarePid is cleared and
                    ' LegicPid is kept.
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        'Fcf(Campus)
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing          'HidIClass
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing               'SSFC
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing          'MifarePid
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing      '[S1]
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing            'MiFareE
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing         'HidIClassE
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing      'HidIClassSeos
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        'マルチオート(Limited)
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing          'HidIClass
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing           'LegicPid
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing          'MifarePid
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing      'FEliCaPrivate
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing            'MiFareE
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing         'HidIClassE
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing      'HidIClassSeos
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        '汎用USB
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        'クラウドサービス認証連携
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        '京セラカード
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing          'MifarePid
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing               'SSFC
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing           'LegicPid
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing      'FEliCaPrivate
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing          'HidIClass
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing            'MiFareE
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing         'HidIClassE
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing      'HidIClassSeos
                    Case Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        'PIN Code Sys
                        CopyAuthDeviceSetting.BiometricAuthSetting = Nothing            '生体
                        CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing

                    ' Types with no Case of their own reach this branch. Only extra card types are
                    ' pruned here; for any other type the copy is serialized unchanged apart from
                    ' the later post-processing.
                    Case Else
                        ''↓###FelicaSettingFeature-Debug [S1]###
                        '機能拡張用カード認証の場合は、機能拡張用カード以外をnull
                        If CopyAuthDeviceSetting.CardAuthSetting.IsExtraCardType() = True Then
                            '生体
                            CopyAuthDeviceSetting.BiometricAuthSetting = Nothing

                            '機能拡張用カード情報セット
                            CopyAuthDeviceSetting.CardAuthSetting = AuthDeviceSetting.CardAuthSetting.Copy

                            ' Each known extra card name is mapped to a concrete CardType, and
                            ' only the attribute matching it survives. For example,
                            ' "ExtraCardType_120" becomes "MiFareE" and keeps just the MiFareE
                            ' attribute. Equals throws if the argument's CardType is Nothing.
                            If AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_120") = True Then
                                CopyAuthDeviceSetting.CardAuthSetting.CardType = "MiFareE"
                                '機能拡張用カード以外はすべてnul
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing               'SSFC
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing           'LegicPid
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing          'MifarePid
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing          'HidIClass
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing      'FEliCaPrivate
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing         'HidIClassE
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing      'HidIClassSeos

                            ElseIf AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_121") = True Then
                                ' "ExtraCardType_121" is sent as "HidIClassE". Of the named
                                ' attributes, every one except HidIClassE is cleared.
                                CopyAuthDeviceSetting.CardAuthSetting.CardType = "HidIClassE"
                                '機能拡張用カード以外はすべてnul
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing               'SSFC
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing           'LegicPid
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing          'MifarePid
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing          'HidIClass
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing      'FEliCaPrivate
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing            'MiFareE
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidiClassSeos = Nothing      'HidIClassSeos
                            ElseIf AuthDeviceSetting.CardAuthSetting.CardType.Equals("ExtraCardType_122") = True Then
                                ' "ExtraCardType_122" is sent as "HidIClassSeos", keeping only the
                                ' HidiClassSeos attribute. Any other extra card name falls to the
                                ' Else and loses its whole attribute setting.
                                CopyAuthDeviceSetting.CardAuthSetting.CardType = "HidIClassSeos"
                                '機能拡張用カード以外はすべてnul
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc = Nothing               'SSFC
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.LegicPid = Nothing           'LegicPid
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MifarePid = Nothing          'MifarePid
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClass = Nothing          'HidIClass
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate = Nothing      'FEliCaPrivate
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.MiFareE = Nothing            'MiFareE
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.HidIClassE = Nothing            'HidIClassE

                            Else
                                '他の機能拡張用カード
                                CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting = Nothing
                            End If

                        End If
                        ''↑###FelicaSettingFeature-Debug [S1]###
                End Select

                ' Card-level cleanup runs only when a card setting is still present and the type
                ' is not ExtraCardType. This check relies on the Select above having already set
                ' CardAuthSetting to Nothing where the card part does not apply.
                If CopyAuthDeviceSetting.AuthDataType <> Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType AndAlso _
                   CopyAuthDeviceSetting.CardAuthSetting IsNot Nothing Then      '[S1]

                    ' An empty CardType2 is set to Nothing, so an empty string and a missing value
                    ' reach the serializer in the same form.
                    If CopyAuthDeviceSetting.CardAuthSetting.CardType2 Is Nothing OrElse _
                       CopyAuthDeviceSetting.CardAuthSetting.CardType2.Length = 0 Then
                        CopyAuthDeviceSetting.CardAuthSetting.CardType2 = Nothing
                    End If

                    ' The USB device identification is kept only for the card type
                    ' "ExtraCardType_117". The literal comes first so that a Nothing CardType
                    ' gives False instead of throwing.
                    If "ExtraCardType_117".Equals(CopyAuthDeviceSetting.CardAuthSetting.CardType) = False Then
                        CopyAuthDeviceSetting.CardAuthSetting.UsbDeviceIdentification = Nothing
                    End If

                    ' When selecting several card types is disabled, the whole IC card auth block
                    ' is dropped. The following If handles the enabled case by pruning the block
                    ' entry by entry.
                    If CopyAuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable() = False Then
                        CopyAuthDeviceSetting.IccAuthenticatonSetting = Nothing
                    End If

                    If CopyAuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable() = True Then
                        ' The comparisons are case-sensitive ordinal Equals. An entry spelled
                        ' "felica" does not set FelicaFlag, and an entry with a Nothing CardType
                        ' throws and makes the method return "".
                        For Each CardType As Dot4.Device.AdminSetting.Permanent.Parameter.CEnableCardType In CopyAuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            If CardType.CardType.Equals("Felica") Then
                                FelicaFlag = True
                            End If

                            If CardType.CardType.Equals("Ssfc") Then
                                SsfcFlag = True
                            End If

                            If CardType.CardType.Equals("FcfGeneral") Then
                                fcfGeneralFlag = True
                            End If

                            If CardType.CardType.Equals("FcfCampus") Then
                                fcfCampusFlag = True
                            End If

                            If CardType.CardType.Equals("FelicaPrivate") Then
                                FelicaPrivate = True
                            End If

                            If CardType.CardType.Equals("Mifare") Then
                                MifareUid = True
                            End If

                            If CardType.CardType.Equals("MifarePid") Then
                                MifarePid = True
                            End If

                            If CardType.CardType.Equals("Android") Then
                                AndroidFlag = True
                            End If
                        Next

                        ' Each auth-info entry whose card type was not listed is cleared. For
                        ' example, a list of "Felica" and "Mifare" keeps FelicaIdmAuthInfo and
                        ' MifareUidAuthInfo and clears the other six. These assignments need
                        ' IccAuthenticatonSetting to be non-Nothing.
                        If FelicaFlag = False Then
                            ''↓###FelicaSettingFeature-Debug [S1]###
                            CopyAuthDeviceSetting.IccAuthenticatonSetting.FelicaIdmAuthInfo = Nothing
                            ''↑###FelicaSettingFeature-Debug [S1]###
                        End If

                        If SsfcFlag = False Then
                            ''↓###FelicaSettingFeature-Debug [S1]###
                            CopyAuthDeviceSetting.IccAuthenticatonSetting.SsfcAuthInfo = Nothing
                            ''↑###FelicaSettingFeature-Debug [S1]###
                        End If

                        If fcfGeneralFlag = False Then
                            ''↓###FelicaSettingFeature-Debug [S1]###
                            CopyAuthDeviceSetting.IccAuthenticatonSetting.FcfAuthInfo = Nothing
                            ''↑###FelicaSettingFeature-Debug [S1]###
                        End If

                        If fcfCampusFlag = False Then
                            ''↓###FelicaSettingFeature-Debug [S1]###
                            CopyAuthDeviceSetting.IccAuthenticatonSetting.FcfCampusAuthInfo = Nothing
                            ''↑###FelicaSettingFeature-Debug [S1]###
                        End If

                        If FelicaPrivate = False Then
                            CopyAuthDeviceSetting.IccAuthenticatonSetting.FelicaPrivateAuthInfo = Nothing

                        End If

                        If MifareUid = False Then
                            CopyAuthDeviceSetting.IccAuthenticatonSetting.MifareUidAuthInfo = Nothing

                        End If

                        If MifarePid = False Then
                            CopyAuthDeviceSetting.IccAuthenticatonSetting.MifarePidAuthInfo = Nothing

                        End If

                        If AndroidFlag = False Then
                            CopyAuthDeviceSetting.IccAuthenticatonSetting.NfcAuthInfo = Nothing
                        End If
                    End If

                    '複数カード持ちフラグは送らない
                    CopyAuthDeviceSetting.CardAuthSetting.MultiCardTypeSelectEnable = Nothing

                    ' The extra card display name is cleared on each enabled-card entry before
                    ' serialization. This runs after the flag scan, which reads only CardType.
                    For Each CardType As Dot4.Device.AdminSetting.Permanent.Parameter.CEnableCardType In CopyAuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                        ''↓###FelicaSettingFeature-Debug [S1]###
                        '機能拡張用カード名称をNULL
                        CardType.ExtraCardTypeName = Nothing
                        ''↑###FelicaSettingFeature-Debug [S1]###

                    Next

                End If
                'シリアライズ
                Dim CardSettingXmlString As String = CXmlSerializeUtility.GetSerializedXml( _
                                                CopyAuthDeviceSetting, _
                                                GetType(Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting), _
                                                MessageNamespace)


                ' For Multiple, an ArraySize element carrying the discrimination-code count is
                ' spliced into the XML text. The nested checks let a missing attribute setting,
                ' Ssfc or list leave the count at 0. Because the Multiple branch above cleared
                ' CardAuthAttributeSetting, that path yields <ArraySize>0</ArraySize>.
                If CopyAuthDeviceSetting.AuthDataType = Dot4.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple Then
                    Dim DiscriminationCodeCount As Integer = 0

                    If CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting IsNot Nothing Then
                        If CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc IsNot Nothing Then
                            If CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList IsNot Nothing Then
                                DiscriminationCodeCount = CopyAuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Count
                            End If
                        End If
                    End If

                    ' String.Replace acts on every occurrence. If the serialized text held two
                    ' DiscriminationCodeList start tags, each would get the same ArraySize; with 3
                    ' codes the result begins "<DiscriminationCodeList><ArraySize>3</ArraySize>".
                    Dim beforeBuf As String = "<DiscriminationCodeList><ArraySize>" & DiscriminationCodeCount & "</ArraySize>"
                    'CDiscriminationCodeinf をはずす　Out用の要素を外す
                    CardSettingXmlString = CardSettingXmlString.Replace("<DiscriminationCodeList>", beforeBuf)
                    ' Removing both the start and end tags of the per-item wrapper leaves each
                    ' code's child elements directly under DiscriminationCodeList.
                    CardSettingXmlString = CardSettingXmlString.Replace("<CDiscriminationCodeinf>", "")
                    CardSettingXmlString = CardSettingXmlString.Replace("</CDiscriminationCodeinf>", "")
                End If

                ' This is a plain substring replace over the whole XML, so element names, values
                ' and any longer name containing "EnableCardType2" are all rewritten to use
                ' "EnableCardType".
                CardSettingXmlString = CardSettingXmlString.Replace("EnableCardType2", "EnableCardType")

                ' The count comes from the object, not from the XML. With 2 entries the list opens
                ' as "<EnableCardTypeList><ArraySize>2</ArraySize>". The Nothing checks keep types
                ' whose card setting was removed from throwing here.
                If CopyAuthDeviceSetting.CardAuthSetting IsNot Nothing AndAlso CopyAuthDeviceSetting.CardAuthSetting.EnableCardTypeList IsNot Nothing Then
                    Dim itemStart As String = "<EnableCardTypeList><ArraySize>" & CopyAuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count & "</ArraySize>"
                    CardSettingXmlString = CardSettingXmlString.Replace("<EnableCardTypeList>", itemStart)
                End If

                '認証デバイス設定中に「PinCodeDigit」が存在する場合、必ず空に補正する必要がある。
                CardSettingXmlString = CardSettingXmlString.Replace("<PinCodeDigit />", "")
                ' Both the self-closing and the open/close spellings of an empty PinCodeDigit are
                ' removed. A PinCodeDigit element that has content is left as it is.
                CardSettingXmlString = CardSettingXmlString.Replace("<PinCodeDigit></PinCodeDigit>", "")

                '認証デバイス設定中に「LoadAuthDeviceName」が存在する場合、必ず空に補正する必要がある。
                CardSettingXmlString = CardSettingXmlString.Replace("<LoadAuthDeviceName />", "")
                ' The same two spellings are removed for an empty LoadAuthDeviceName. Any element
                ' with text inside stays.
                CardSettingXmlString = CardSettingXmlString.Replace("<LoadAuthDeviceName></LoadAuthDeviceName>", "")

                Return CardSettingXmlString
            Catch ex As Exception
                ' Failures are only traced, never rethrown. Callers must treat an empty return
                ' value as an error.
                System.Diagnostics.Trace.TraceError(cFunctionName & ": " & ex.ToString())
                Return ""
            Finally
                ' The writer is closed on every path, including the early Return inside Try,
                ' because Finally runs before the method exits.
                If Writer IsNot Nothing Then
                    Writer.Close()
                End If
            End Try

        End Function

        ''' <summary>
        ''' AuthD_PutTrackSetting用メッセージを取得
        ''' </summary>
        ''' <param name="TrackSetting">認証対象ユーザ情報</param>
        ''' <returns>シリアライズ文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetTrackSettingMessage(ByVal TrackSetting As Dot4.Device.UserAuth.Parameter.CTrackSetting, ByVal MessageNamespace As String) As String
            Const cFunctionName As String = "GetTrackSettingMessage"
            ' As in the device-setting function, Copy runs outside Try, so a Nothing TrackSetting
            ' throws to the caller. All later changes are made on the copy.
            Dim CopyTrackSetting As Dot4.Device.UserAuth.Parameter.CTrackSetting = TrackSetting.Copy

            Try

                ' A limit value is sent only when its limit is switched on. Setting Limit to
                ' Nothing otherwise keeps a stale number out of the message. BoxNumberLimit and
                ' the three print counters below must all be non-Nothing, or the call returns "".
                If Not CopyTrackSetting.BoxNumberLimit.IsLimitOn Then
                    CopyTrackSetting.BoxNumberLimit.Limit = Nothing
                End If

                If Not CopyTrackSetting.BwPrint.IsLimitOn Then
                    CopyTrackSetting.BwPrint.Limit = Nothing
                End If

                If Not CopyTrackSetting.ColorPrint.IsLimitOn Then
                    CopyTrackSetting.ColorPrint.Limit = Nothing
                End If

                If Not CopyTrackSetting.TotalPrint.IsLimitOn Then
                    CopyTrackSetting.TotalPrint.Limit = Nothing
                End If

                ' The fields serialized under the plain names take the values held in the
                ' "2"-suffixed properties. For example, if EnableScan2 is False, EnableScan is
                ' sent as False whatever it held before.
                With CopyTrackSetting.FunctionLimit
                    .EnablePrint = .EnablePrint2
                    .EnablePrintSend = .EnablePrintSend2
                    .EnableScan = .EnableScan2
                    .EnableCopy = .EnableCopy2
                    .EnableFaxSend = .EnableFaxSend2
                End With

                'シリアライズ
                Dim TrackSettingXmlString As String = CXmlSerializeUtility.GetSerializedXml(CopyTrackSetting, GetType(Dot4.Device.UserAuth.Parameter.CTrackSetting), MessageNamespace)

                Return TrackSettingXmlString

            Catch ex As Exception
                ' Unlike GetAuthDeviceSettingMessage, this Catch writes no trace. A failure here
                ' shows up only as the empty string returned to the caller.
                Return ""
            End Try

        End Function
    End Class
End Namespace
