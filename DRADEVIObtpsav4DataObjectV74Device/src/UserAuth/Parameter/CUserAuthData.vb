' Holds one user's authentication settings as text: the method, card type, biometric device type,
' data area, a server ID, two authentication data values with their sizes, and a current-count
' value. The AuthDataType property translates between AuthDataTypeEnum and the pair of
' DeviceAuthMethod and CardType. The Is predicates test that pair, and each card predicate first
' requires IsCard. The per-card AuthData properties are excluded from XML, and Copy and Equals
' cover only the ten serialized values, so those per-card values are neither copied nor compared.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 認証設定-Authpass情報を管理します
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")>
    Public Class CUserAuthData
        ''' <summary>
        ''' DeviceAuthMethod_CardAuth and METHOD_CARD hold the same text, as do
        ''' DeviceAuthMethod_BiometricAuth and METHOD_BIO. The AuthDataType setter writes the
        ''' METHOD_ names while IsCard and IsBiometric compare with the DeviceAuthMethod_ names.
        ''' Changing one of a pair without the other breaks the round trip.
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        ''' <summary>
        ''' Unidentified matches neither IsCard nor IsBiometric, so AuthDataType reads None for it.
        ''' </summary>
        Public Const DeviceAuthMethod_Unidentified As String = "Unidentified"

        Public Const METHOD_BIO As String = "BiometricAuth"
        Public Const METHOD_CARD As String = "CardAuth"
        ''' <summary>
        ''' CardType texts written by the AuthDataType setter and matched by the card predicates.
        ''' FelicaPrivate, TouchCardCac and TouchCardPiv are matched ignoring case, the others
        ''' exactly.
        ''' </summary>
        Public Const CARD_FELICA As String = "Felica"
        Public Const CARD_MIFARE As String = "Mifare"
        Public Const CARD_HID As String = "Hid"
        Public Const CARD_MIFAREPID As String = "MifarePid"
        Public Const CARD_LEGICPID As String = "LegicPid"
        Public Const CARD_SSFC As String = "Ssfc"
        Public Const CARD_FCFGENERAL As String = "FcfGeneral"
        Public Const CARD_FCFCAMPUS As String = "FcfCampus"
        Public Const CARD_HIDICLASS As String = "HidIClass"
        Public Const CARD_FELICAPRIVATE As String = "FelicaPrivate"
        Public Const CARD_TOUCHCARDCAC As String = "TouchCardCac"
        Public Const CARD_TOUCHCARDPIV As String = "TouchCardPiv"
        Public Const CARD_MULTIPLE As String = "Multiple"
        ''' <summary>
        ''' BiometricAuthDeviceType texts tested by IsAu101 and IsAu102.
        ''' </summary>
        Public Const BIO_AU101 As String = "Au101"
        Public Const BIO_AU102 As String = "Au102"

        ''' <summary>
        ''' Values for AuthDataArea; New sets FirstArea.
        ''' </summary>
        Public Const BIO_AuthDataArea_FirstArea As String = "FirstArea"
        Public Const BIO_AuthDataArea_SecondArea As String = "SecondArea"
        Public Const BIO_AuthDataArea_AllArea As String = "AllArea"

        ''' <summary>
        ''' CardType written by the setter for AuthDataTypeEnum.Android and matched by IsAndroid.
        ''' </summary>
        Public Const CARD_ANDRIOD As String = "Android"


        ''' <summary>
        ''' The serialized fields start as empty or 0 rather than Nothing. Equals relies on this,
        ''' because it calls String.Equals on this instance's values.
        ''' </summary>
        Private myDeviceAuthMethod As String = ""
        Private myAuthNo As String = ""
        ''' <summary>
        ''' Sizes are kept as text starting at 0; nothing in this class checks them against the
        ''' length of AuthData or AuthData2.
        ''' </summary>
        Private myAuthDataSize As String = "0"
        Private myAuthData As String = ""
        Private myCardType As String = ""
        Private myBiometricAuthDeviceType As String = ""
        ''' <summary>
        ''' Left Nothing here and set to FirstArea in New.
        ''' </summary>
        Private myAuthDataArea As String

        ''' <summary>
        ''' Second data value and its size, handled by Copy and Equals like the first pair.
        ''' </summary>
        Private myAuthDataSize2 As String = "0"
        Private myAuthData2 As String = ""

        ''' <summary>
        ''' The per-card fields from here on are excluded from XML and ignored by Copy and Equals.
        ''' They stay Nothing until set.
        ''' </summary>
        Private myAuthDataBio As String
        Private myAuthDataBioMatch As String
        Private myAuthDataMifare As String
        Private myAuthDataFelica As String
        Private myAuthDataFcfGeneric As String
        Private myAuthDataFcfCampus As String
        Private myAuthDataSsfc As String
        Private myAuthDataMifarePid As String
        Private myAuthDataLegicPid As String
        Private myAuthDataHidIClass As String
        Private myAuthDataHid As String
        Private myAuthDataFelicaPrivate As String

        ''' <summary>
        ''' 認証方式
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                myDeviceAuthMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証用サーバID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal Value As String)
                myAuthNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 媒体情報のサイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthDataSize() As String
            Get
                Return myAuthDataSize
            End Get
            Set(ByVal Value As String)
                myAuthDataSize = Value
            End Set
        End Property

        ''' <summary>
        ''' 媒体情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthData() As String
            Get
                Return myAuthData
            End Get
            Set(ByVal Value As String)
                myAuthData = Value
            End Set
        End Property

        ''' <summary>
        ''' 媒体情報のサイズ2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthDataSize2() As String
            Get
                Return myAuthDataSize2
            End Get
            Set(ByVal Value As String)
                myAuthDataSize2 = Value
            End Set
        End Property

        ''' <summary>
        ''' 媒体情報2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthData2() As String
            Get
                Return myAuthData2
            End Get
            Set(ByVal Value As String)
                myAuthData2 = Value
            End Set
        End Property

        ''' <summary>
        ''' 媒体情報1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal Value As String)
                myCardType = Value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証デバイス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property

        ''' <summary>
        ''' 媒体情報エリア
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthDataArea() As String
            Get
                Return myAuthDataArea
            End Get
            Set(ByVal Value As String)
                myAuthDataArea = Value
            End Set
        End Property

        ''' <summary>
        ''' Together with the field initializers, this makes every value compared by Equals
        ''' non-Nothing on a new instance.
        ''' </summary>
        Public Sub New()
            myAuthDataArea = BIO_AuthDataArea_FirstArea
            myExistAuthDataTotalCount = "0"
        End Sub

        Private myExistAuthDataTotalCount As String
        ''' <summary>
        ''' 媒体情報の現在の件数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExistAuthDataTotalCount() As String
            Get
                Return myExistAuthDataTotalCount
            End Get
            Set(ByVal Value As String)
                myExistAuthDataTotalCount = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataBio() As String
            Get
                Return myAuthDataBio
            End Get
            Set(ByVal Value As String)
                myAuthDataBio = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataBioMatch() As String
            Get
                Return myAuthDataBioMatch
            End Get
            Set(ByVal Value As String)
                myAuthDataBioMatch = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataMifare() As String
            Get
                Return myAuthDataMifare
            End Get
            Set(ByVal Value As String)
                myAuthDataMifare = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataFelica() As String
            Get
                Return myAuthDataFelica
            End Get
            Set(ByVal Value As String)
                myAuthDataFelica = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataFcfGeneric() As String
            Get
                Return myAuthDataFcfGeneric
            End Get
            Set(ByVal Value As String)
                myAuthDataFcfGeneric = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataFcfCampus() As String
            Get
                Return myAuthDataFcfCampus
            End Get
            Set(ByVal Value As String)
                myAuthDataFcfCampus = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataSsfc() As String
            Get
                Return myAuthDataSsfc
            End Get
            Set(ByVal Value As String)
                myAuthDataSsfc = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataMifarePid() As String
            Get
                Return myAuthDataMifarePid
            End Get
            Set(ByVal Value As String)
                myAuthDataMifarePid = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataLegicPid() As String
            Get
                Return myAuthDataLegicPid
            End Get
            Set(ByVal Value As String)
                myAuthDataLegicPid = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataHidIClass() As String
            Get
                Return myAuthDataHidIClass
            End Get
            Set(ByVal Value As String)
                myAuthDataHidIClass = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataHid() As String
            Get
                Return myAuthDataHid
            End Get
            Set(ByVal Value As String)
                myAuthDataHid = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property AuthDataFelicaPrivate() As String
            Get
                Return myAuthDataFelicaPrivate
            End Get
            Set(ByVal Value As String)
                myAuthDataFelicaPrivate = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the per-card fields above, excluded from XML, not copied or compared, and Nothing
        ''' until set; the same holds for the Android field below.
        ''' </summary>
        Private myAuthDataMultiple As String
        <XmlIgnore()>
        Public Property AuthDataMultiple() As String
            Get
                Return myAuthDataMultiple
            End Get
            Set(ByVal Value As String)
                myAuthDataMultiple = Value
            End Set
        End Property

        Private myAuthDataAndroid As String
        <XmlIgnore()>
        Public Property AuthDataAndroid() As String
            Get
                Return myAuthDataAndroid
            End Get
            Set(ByVal Value As String)
                myAuthDataAndroid = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies the ten serialized values, and the per-card XmlIgnore data stays Nothing in the
        ''' copy. Strings are immutable, so the two instances share no mutable state.
        ''' </summary>
        Public Function Copy() As CUserAuthData
            Dim objInfo As New CUserAuthData
            With objInfo
                .DeviceAuthMethod = Me.DeviceAuthMethod
                .AuthNo = Me.AuthNo
                .AuthDataSize = Me.AuthDataSize
                .AuthData = Me.AuthData
                .CardType = Me.CardType
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
                .AuthDataSize2 = Me.AuthDataSize2
                .AuthData2 = Me.AuthData2
                .AuthDataArea = Me.AuthDataArea
                .ExistAuthDataTotalCount = Me.ExistAuthDataTotalCount

            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserAuthData) As Boolean
            ' Compares the same ten values that Copy covers, ordinally and case-sensitively, and
            ' stops at the first difference. objInfo and this instance's values must be
            ' non-Nothing, since each Equals is called on them; a Nothing on objInfo's side just
            ' yields False.
            With objInfo
                If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then Return False
                If Not Me.AuthNo.Equals(.AuthNo) Then Return False
                If Not Me.AuthDataSize.Equals(.AuthDataSize) Then Return False
                If Not Me.AuthData.Equals(.AuthData) Then Return False
                If Not Me.CardType.Equals(.CardType) Then Return False
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then Return False
                If Not Me.AuthDataSize2.Equals(.AuthDataSize2) Then Return False
                If Not Me.AuthData2.Equals(.AuthData2) Then Return False
                If Not Me.AuthDataArea.Equals(.AuthDataArea) Then Return False
                If Not Me.ExistAuthDataTotalCount.Equals(.ExistAuthDataTotalCount) Then Return False
            End With
            Return True
        End Function

        Public Function IsCardAuth() As Boolean

            ' True only when DeviceAuthMethod matches METHOD_CARD. A Nothing method compares as
            ' empty in Select Case and gives False.
            Select Case Me.DeviceAuthMethod
                Case METHOD_CARD
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' AuthDataType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property AuthDataType() As AuthDataTypeEnum
            Get
                'Biometric
                If Me.IsBiometric Then Return AuthDataTypeEnum.Biometric

                'Card
                'Felica
                If Me.IsFelica Then Return AuthDataTypeEnum.Felica

                'Mifare
                If Me.IsMifare Then Return AuthDataTypeEnum.Mifare

                'Hid
                If Me.IsHid Then Return AuthDataTypeEnum.Hid

                'MifarePid
                If Me.IsMifarePid Then Return AuthDataTypeEnum.MifarePid

                'LegicPid
                If Me.IsLegicPid Then Return AuthDataTypeEnum.LegicPid

                'Ssfc
                If Me.IsSsfc Then Return AuthDataTypeEnum.Ssfc

                'FcfGeneral
                If Me.IsFcfGeneral Then Return AuthDataTypeEnum.FcfGeneral

                'FcfCampus
                If Me.IsFcfCampus Then Return AuthDataTypeEnum.FcfCampus

                'HidIClass
                If Me.IsHidiClass Then Return AuthDataTypeEnum.HidIClass

                'FelicaPrivate
                If Me.IsFelicaPrivate Then Return AuthDataTypeEnum.FelicaPrivate

                'TouchCardCac
                If Me.IsTouchCardCac Then Return AuthDataTypeEnum.TouchCardCac

                'TouchCardPiv
                If Me.IsTouchCardPiv Then Return AuthDataTypeEnum.TouchCardPiv

                'Multiple
                If Me.IsMultiple Then Return AuthDataTypeEnum.Multiple

                'Android
                If Me.IsAndroid Then Return AuthDataTypeEnum.Android

                '上記以外は、カード拡張
                If Me.IsExtraCardType Then Return AuthDataTypeEnum.ExtraCardType

                ' Reached when no predicate above matched, and the order of the checks decides
                ' which value wins: Biometric first, ExtraCardType last. Each card predicate needs
                ' its exact CardType, and ExtraCardType needs the ExtraCardType_ prefix. So a card
                ' method with CardType Unknown or empty ends here as None, and so does a method of
                ' Unidentified.
                Return AuthDataTypeEnum.None

            End Get
            Set(ByVal value As AuthDataTypeEnum)
                ' Each case writes both DeviceAuthMethod and CardType, so the getter reads the
                ' same value back; Biometric clears CardType and None clears both. No case handles
                ' ExtraCardType, so assigning it leaves both values unchanged. No case touches
                ' BiometricAuthDeviceType or AuthDataArea.
                Select Case value
                    Case AuthDataTypeEnum.Biometric
                        Me.DeviceAuthMethod = METHOD_BIO
                        Me.CardType = ""

                    Case AuthDataTypeEnum.Felica
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_FELICA

                    Case AuthDataTypeEnum.Mifare
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_MIFARE

                    Case AuthDataTypeEnum.Hid
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_HID

                    Case AuthDataTypeEnum.MifarePid
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_MIFAREPID

                    Case AuthDataTypeEnum.LegicPid
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_LEGICPID

                    Case AuthDataTypeEnum.Ssfc
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_SSFC

                    Case AuthDataTypeEnum.FcfGeneral
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_FCFGENERAL

                    Case AuthDataTypeEnum.FcfCampus
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_FCFCAMPUS

                    Case AuthDataTypeEnum.HidIClass
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_HIDICLASS

                    Case AuthDataTypeEnum.FelicaPrivate
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_FELICAPRIVATE

                    Case AuthDataTypeEnum.TouchCardCac
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_TOUCHCARDCAC

                    Case AuthDataTypeEnum.TouchCardPiv
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_TOUCHCARDPIV

                    Case AuthDataTypeEnum.Multiple
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_MULTIPLE

                    Case AuthDataTypeEnum.Android
                        Me.DeviceAuthMethod = METHOD_CARD
                        Me.CardType = CARD_ANDRIOD

                    Case AuthDataTypeEnum.None
                        Me.DeviceAuthMethod = ""
                        Me.CardType = ""
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Members take positional values, so Biometric is 0, None is 3 and Android is 16. The
        ''' enum's default value is therefore Biometric, not None, and inserting a member shifts the
        ''' numbers of every member after it.
        ''' </summary>
        Public Enum AuthDataTypeEnum As Integer
            Biometric
            Felica
            Mifare
            None
            Hid
            MifarePid
            LegicPid
            Ssfc
            FcfGeneral
            FcfCampus
            ' #629 対応   HID iClass対応 20200216 start
            HidIClass
            ' #629 対応   HID iClass対応 20200216 end
            FelicaPrivate
            TouchCardCac
            TouchCardPiv
            Multiple

            'Cardは拡張可能だから、カード種別をEnumで管理する必要がないが、
            'SetIntefaceパス暗号化をせずに、JOBアカウンティングメニュー迄でコーディングしてクライアントに渡すために、
            'EnumでCardの"カード拡張"を保留しておく必要がある。
            ExtraCardType
            Android
        End Enum

        ''' <summary>
        ''' 生体認証であるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsBiometric() As Boolean
            ' A Nothing or empty method gives False before the ordinal, case-sensitive comparison.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then Return False

            If DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Gate for every card predicate below: it must return True before any CardType is
        ''' examined.
        ''' </summary>
        Public Function IsCard() As Boolean
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then Return False

            If DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Felicaであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsFelica() As Boolean
            ' Same three steps as the other card predicates: require IsCard, reject a Nothing or
            ' empty CardType, then compare exactly. A lower-case felica is therefore not Felica.
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_FELICA.Equals(Me.CardType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Mifareであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsMifare() As Boolean
            ' MifarePid fails this exact comparison, so IsMifare and IsMifarePid never both hold.
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_MIFARE.Equals(Me.CardType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' HIDであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsHid() As Boolean
            ' HidIClass fails this exact comparison, so IsHid is False for it and IsHidiClass
            ' handles it.
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_HID.Equals(Me.CardType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' カード拡張であるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExtraCardType() As Boolean
            ' Any card whose CardType starts with ExtraCardType_ counts, whatever follows, for
            ' example ExtraCardType_Abc. The prefix test is case-sensitive.
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            'カードタイプが上記よりか判断できれば、それはカード拡張であるはず！！
            If Not CardType.StartsWith("ExtraCardType_") Then Return False

            Return True
        End Function


        ''' <summary>
        ''' MifarePidであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsMifarePid() As Boolean
            ' Exact match on MifarePid; a CardType of Mifare gives False here.
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_MIFAREPID.Equals(Me.CardType) Then Return True

            Return False

        End Function

        ''' <summary>
        ''' Multipleであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsMultiple() As Boolean
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_MULTIPLE.Equals(Me.CardType) Then Return True

            Return False

        End Function

        ''' <summary>
        ''' Android用かどうか
        ''' NFCカードをNFC対応スマートフォンを使用しての利用の場合 True。それ以外はFalse。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsAndroid() As Boolean
            ' #726 AndriodNFC対応 20210630 start
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_ANDRIOD.Equals(Me.CardType) Then Return True
            ' #726 AndriodNFC対応 20210630 end
            Return False

        End Function

        ''' <summary>
        ''' LegicPidであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLegicPid() As Boolean
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_LEGICPID.Equals(Me.CardType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Ssfcであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSsfc() As Boolean
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_SSFC.Equals(Me.CardType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' FcfGeneralであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsFcfGeneral() As Boolean
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_FCFGENERAL.Equals(Me.CardType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' FcfCampusであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsFcfCampus() As Boolean
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_FCFCAMPUS.Equals(Me.CardType) Then Return True

            Return False
        End Function


        Public Function IsAu101() As Boolean
            ' Requires a biometric method before checking BiometricAuthDeviceType, so Au101 paired
            ' with a card method gives False.
            If Not Me.IsBiometric Then Return False

            If Me.BiometricAuthDeviceType Is Nothing OrElse "".Equals(Me.BiometricAuthDeviceType) Then Return False

            If BIO_AU101.Equals(Me.BiometricAuthDeviceType) Then Return True

            Return False
        End Function

        Public Function IsAu102() As Boolean
            ' Same gate as IsAu101, applied to Au102.
            If Not Me.IsBiometric Then Return False

            If Me.BiometricAuthDeviceType Is Nothing OrElse "".Equals(Me.BiometricAuthDeviceType) Then Return False

            If BIO_AU102.Equals(Me.BiometricAuthDeviceType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' HidiClassであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsHidiClass() As Boolean
            ' Exact, case-sensitive match on HidIClass, unlike the upper-cased comparisons used
            ' for FelicaPrivate and the TouchCard types.
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_HIDICLASS.Equals(Me.CardType) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' FelicaPrivateであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsFelicaPrivate() As Boolean
            ' Felica and FelicaPrivate still differ after upper-casing, so IsFelica and
            ' IsFelicaPrivate never both hold.
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            ' Both sides are upper-cased, so felicaprivate matches; IsTouchCardCac and
            ' IsTouchCardPiv compare the same way.
            If CARD_FELICAPRIVATE.ToUpper.Equals(Me.CardType.ToUpper) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' TouchCardCacであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsTouchCardCac() As Boolean
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_TOUCHCARDCAC.ToUpper.Equals(Me.CardType.ToUpper) Then Return True

            Return False
        End Function

        ''' <summary>
        ''' TouchCardPivであるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsTouchCardPiv() As Boolean
            If Not Me.IsCard Then Return False

            If Me.CardType Is Nothing OrElse "".Equals(Me.CardType) Then Return False

            If CARD_TOUCHCARDPIV.ToUpper.Equals(Me.CardType.ToUpper) Then Return True

            Return False
        End Function

    End Class

End Namespace
