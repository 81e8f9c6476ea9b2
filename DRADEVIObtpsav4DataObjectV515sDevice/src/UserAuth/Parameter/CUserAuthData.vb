' Holds one user's device-authentication settings as strings, in a form XmlSerializer can write
' and read back. Those settings are the authentication method, the card or biometric device type,
' up to two data entries with their sizes, the biometric data area and a data count. The
' constructor gives every serialized field a non-Nothing default, and Equals depends on this
' because it calls Equals on each of Me's fields. AuthDataType links the method and the card type:
' its setter writes both strings from one enum value, and its getter reads them back through the
' Is* predicates. Each of those predicates first checks DeviceAuthMethod and then compares
' CardType with one constant. A group of XmlIgnore properties carries per-card-type data that
' stays out of the serialized form, Copy and Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' The XmlType namespace sets the XML namespace of this type's elements when XmlSerializer
    ''' writes it, so writer and reader must agree on it; changing the string changes which
    ''' documents deserialize into this class.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CUserAuthData

        ' 認証方式
        ' HDHD4.1
        Private myDeviceAuthMethod As String
        ' 認証種別番号
        ' HDHD4.1
        Private myAuthNo As String
        ' 認証データのサイズ
        Private myAuthDataSize As String
        ' 認証データ
        Private myAuthData As String

        'pb #55005 CardType
        ''' <summary>
        ''' カード種別(認証方式がcardauthの時使用する）
        ''' 【有効値】
        '''  指定なし("")、"Felica"
        ''' </summary>
        ''' <remarks></remarks>
        Private myCardType As String

        ''' <summary>
        ''' 生体認証 デバイス種別(認証方式がbiometricauthの時使用する）
        ''' 【有効値】
        '''  なし("")、"au101"
        ''' </summary>
        ''' <remarks></remarks>
        Private myBiometricAuthDeviceType As String

        ''' <summary>
        ''' 生体認証データの取得・設定を行うエリア
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthDataArea As String

        ''' <summary>
        ''' 認証データのサイズ 複数有（上記までのセットを一行とした場合）
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthDataSize2 As String
        ''' <summary>
        ''' 認証データ 複数有
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthData2 As String

        ''' <summary>
        ''' 情報を取得した場合、取得できたカードデータ数を設定している場所。
        ''' 情報を設定する場合でAuthDataAreaにAllAreaを設定した場合、カードデータ数を設定する場所。
        ''' </summary>
        ''' <remarks></remarks>
        Private myExistAuthDataTotalCount As String

#Region "定数"
        '2008/09/03_S
        ''' <summary>
        ''' カード認証を示す差分情報の定数
        ''' （認証方式）
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"

        ''' <summary>
        ''' 生体認証を示す差分情報の定数
        ''' （認証方式）
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"

        ''' <summary>
        ''' 認証方式が不明な場合の差分情報定数
        ''' （認証方式）
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DeviceAuthMethod_Unidentified As String = "Unidentified"

        '2008/09/03_E

        'メソッドの定数値'
        Public Const METHOD_BIO As String = "BiometricAuth"
        ''' <summary>
        ''' METHOD_BIO and METHOD_CARD hold the same strings as DeviceAuthMethod_BiometricAuth and
        ''' DeviceAuthMethod_CardAuth. IsBiometric and IsCard use this pair while IsCardAuth uses
        ''' the other, so the two pairs must keep identical values for those methods to agree.
        ''' </summary>
        Public Const METHOD_CARD As String = "CardAuth"

        'カード種別の定数値'
        Public Const CARD_FELICA As String = "Felica"
        ''' <summary>
        ''' The AuthDataType setter writes each CARD_ constant into CardType, and the matching Is*
        ''' predicate compares CardType against it with ordinal String.Equals. That comparison is
        ''' exact and case-sensitive everywhere except IsFelicaPrivate, so a CardType of "felica"
        ''' does not count as Felica.
        ''' </summary>
        Public Const CARD_MIFARE As String = "Mifare"
        Public Const CARD_HID As String = "Hid"
        Public Const CARD_MIFAREPID As String = "MifarePid"
        Public Const CARD_LEGICPID As String = "LegicPid"
        Public Const CARD_SSFC As String = "Ssfc"
        Public Const CARD_FCFGENERAL As String = "FcfGeneral"
        Public Const CARD_FCFCAMPUS As String = "FcfCampus"
        Public Const CARD_HIDICLASS As String = "HidIClass"
        ''' <summary>
        ''' This is the one card constant matched without regard to case: IsFelicaPrivate
        ''' upper-cases both sides, so a CardType of "felicaprivate" under "CardAuth" still reads
        ''' back as AuthDataTypeEnum.FelicaPrivate.
        ''' </summary>
        Public Const CARD_FELICAPRIVATE As String = "FelicaPrivate"

        '一旦追加（デバイスタイプの定数値）'
        Public Const BIO_AU101 As String = "Au101"
        ''' <summary>
        ''' Only IsAu101 and IsAu102 test these values, against BiometricAuthDeviceType, with a
        ''' case-sensitive exact match. AuthDataType neither reads nor writes the biometric device
        ''' type.
        ''' </summary>
        Public Const BIO_AU102 As String = "Au102"

        'AuthDataAreaに設定する定数'
        Public Const BIO_AuthDataArea_FirstArea As String = "FirstArea"
        Public Const BIO_AuthDataArea_SecondArea As String = "SecondArea"
        Public Const BIO_AuthDataArea_AllArea As String = "AllArea"

#End Region

#Region "Property"

        ''' <summary>
        ''' デバイスの認証方式（必須）
        ''' </summary>
        ''' <value>CardAuth or BiometricAuth</value>
        ''' <returns>CardAuth or BiometricAuth</returns>
        ''' <remarks>UI_jpn_CardAuthenticationは不明な文字も受け入れる</remarks>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal value As String)
                ' The setter stores any string unchecked, including Nothing. IsBiometric and
                ' IsCard treat Nothing and "" alike as no method, while Equals calls
                ' Me.DeviceAuthMethod.Equals and so needs this value to be non-Nothing.
                myDeviceAuthMethod = value
            End Set
        End Property

        ''' <summary>
        ''' 認証の種別（必須？）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>DeviceAuthMethodがCardAuthの場合は</remarks>
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                ' No predicate or tool method here reads AuthNo; it is only carried through
                ' serialization, Copy and Equals.
                myAuthNo = value
            End Set
        End Property

        ''' <summary>
        ''' 認証データのサイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthDataSize() As String
            Get
                Return myAuthDataSize
            End Get
            Set(ByVal value As String)
                ' Sizes are kept as strings and are never parsed or checked against the length of
                ' AuthData. The default is "0", and Equals compares the text literally, so "0" and
                ' "" count as different.
                myAuthDataSize = value
            End Set
        End Property

        ''' <summary>
        ''' 認証データ
        '''  １件目
        '''  生体認証は「生体情報」(XML格納)
        '''  カード認証は「カードID」
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthData() As String
            Get
                Return myAuthData
            End Get
            Set(ByVal value As String)
                ' Nothing in this class keeps AuthData and AuthDataSize in step, so a caller that
                ' changes the data must update the size itself; the same holds for AuthData2 and
                ' AuthDataSize2.
                myAuthData = value
            End Set
        End Property

        ''' <summary>
        ''' 認証データのサイズ 複数有（上記までのセットを一行とした場合）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthDataSize2() As String
            Get
                Return myAuthDataSize2
            End Get
            Set(ByVal value As String)
                myAuthDataSize2 = value
            End Set
        End Property

        ''' <summary>
        ''' 認証データ ２件目～ 複数有
        '''  生体認証は「生体情報」(XML格納)
        '''  カード認証は「カードID」
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthData2() As String
            Get
                Return myAuthData2
            End Get
            Set(ByVal value As String)
                myAuthData2 = value
            End Set
        End Property

        ''' <summary>
        ''' カード種別(認証方式がcardauthの時使用する）
        ''' """", "Felica", "Mifare", "Hid", "MifarePid", "LegicPid", "Ssfc", "FcfGeneral", "FcfCampus"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal value As String)
                ' Set directly, CardType can hold a value with no matching constant. Under
                ' "CardAuth", "Legic" makes AuthDataType read None, while "ExtraCardType_Foo"
                ' reads ExtraCardType because of its prefix.
                myCardType = value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証 デバイス種別(認証方式がbiometricauthの時使用する）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                ' Only IsAu101 and IsAu102 read this, and only after IsBiometric holds. The
                ' AuthDataType setter does not touch it, so switching a record to a card type
                ' keeps the previous device type value.
                myBiometricAuthDeviceType = value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証データの取得・設定を行うエリア
        '''  【有効値】
        '''  "FirstArea"     - 取得はメモリ上に読み込まれた１件目の生体データを取得、設定は書き換え後すぐに生体データを１件目として書き換える場合に指定する。
        '''  "SecondArea"    - 生体データを書き換えるときにはこちらに設定する(Getは事実上使用しない）
        '''  "AllArea"       - 現在は設定のみ行なっている。（１度に２つデータを設定するときに使用する。※コントロール側で設定する必要あり)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthDataArea() As String
            Get
                Return myAuthDataArea
            End Get
            Set(ByVal value As String)
                ' Stored as given; FirstArea, SecondArea and AllArea are the intended values, but
                ' no check enforces them.
                myAuthDataArea = value
            End Set
        End Property

        ''' <summary>
        ''' 情報を取得した場合、取得できたカードデータ数を設定している場所。
        ''' 情報を設定する場合でAuthDataAreaにAllAreaを設定した場合、カードデータ数を設定する場所。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>入力値は不要</remarks>
        Public Property ExistAuthDataTotalCount() As String
            Get
                Return myExistAuthDataTotalCount
            End Get
            Set(ByVal value As String)
                ' Like the sizes, the count is a string whose default is "0"; Equals compares it
                ' as text, so "0" and "00" differ.
                myExistAuthDataTotalCount = value
            End Set
        End Property

        ''' <summary>
        ''' Every property from here through AuthDataFelicaPrivate is marked XmlIgnore, so
        ''' XmlSerializer neither writes nor reads it. Copy and Equals also leave these properties
        ''' out, and the constructor does not set them, so each starts as Nothing.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AuthDataBio() As String
            Get
                Return myAuthDataBio
            End Get
            Set(ByVal Value As String)
                myAuthDataBio = Value
            End Set
        End Property
        Private myAuthDataBio As String

        <XmlIgnore()> _
        Public Property AuthDataBioMatch() As String
            Get
                Return myAuthDataBioMatch
            End Get
            Set(ByVal Value As String)
                myAuthDataBioMatch = Value
            End Set
        End Property
        Private myAuthDataBioMatch As String

        ''' <summary>
        ''' Each card type has its own slot here, beside the shared AuthData and AuthData2 entries.
        ''' Nothing in this class moves values between these slots and AuthData, so callers decide
        ''' which one to fill.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AuthDataMifare() As String
            Get
                Return myAuthDataMifare
            End Get
            Set(ByVal Value As String)
                myAuthDataMifare = Value
            End Set
        End Property
        Private myAuthDataMifare As String

        <XmlIgnore()> _
        Public Property AuthDataFelica() As String
            Get
                Return myAuthDataFelica
            End Get
            Set(ByVal Value As String)
                myAuthDataFelica = Value
            End Set
        End Property
        Private myAuthDataFelica As String

        <XmlIgnore()> _
        Public Property AuthDataFcfGeneric() As String
            Get
                Return myAuthDataFcfGeneric
            End Get
            Set(ByVal Value As String)
                myAuthDataFcfGeneric = Value
            End Set
        End Property
        Private myAuthDataFcfGeneric As String

        <XmlIgnore()> _
        Public Property AuthDataFcfCampus() As String
            Get
                Return myAuthDataFcfCampus
            End Get
            Set(ByVal Value As String)
                myAuthDataFcfCampus = Value
            End Set
        End Property
        Private myAuthDataFcfCampus As String

        <XmlIgnore()> _
        Public Property AuthDataSsfc() As String
            Get
                Return myAuthDataSsfc
            End Get
            Set(ByVal Value As String)
                myAuthDataSsfc = Value
            End Set
        End Property
        Private myAuthDataSsfc As String
        ''' <summary>
        ''' MifarePid
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property AuthDataMifarePid() As String
            Get
                Return myAuthDataMifarePid
            End Get
            Set(ByVal Value As String)
                myAuthDataMifarePid = Value
            End Set
        End Property
        Private myAuthDataMifarePid As String

        ''' <summary>
        ''' LegicPid
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property AuthDataLegicPid() As String
            Get
                Return myAuthDataLegicPid
            End Get
            Set(ByVal Value As String)
                myAuthDataLegicPid = Value
            End Set
        End Property
        Private myAuthDataLegicPid As String

        ''' <summary>
        ''' HidIClass
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property AuthDataHidIClass() As String
            Get
                Return myAuthDataHidIClass
            End Get
            Set(ByVal Value As String)
                myAuthDataHidIClass = Value
            End Set
        End Property
        Private myAuthDataHidIClass As String

        ''' <summary>
        ''' Hid
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property AuthDataHid() As String
            Get
                Return myAuthDataHid
            End Get
            Set(ByVal Value As String)
                myAuthDataHid = Value
            End Set
        End Property
        Private myAuthDataHid As String

        ''' <summary>
        ''' FelicaPrivate
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property AuthDataFelicaPrivate() As String
            Get
                Return myAuthDataFelicaPrivate
            End Get
            Set(ByVal Value As String)
                myAuthDataFelicaPrivate = Value
            End Set
        End Property
        Private myAuthDataFelicaPrivate As String

#End Region

#Region "Const"

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to create instances when
        ''' deserializing. It gives every serialized field a non-Nothing default; with an empty
        ''' method and card type, a fresh instance reads AuthDataType as None.
        ''' </summary>
        Public Sub New()

            ' 認証方式
            ' HDHD4.1
            myDeviceAuthMethod = ""
            ' 認証種別番号
            ' HDHD4.1
            myAuthNo = ""
            ' 認証データのサイズ
            myAuthDataSize = "0"
            ' 認証データ
            myAuthData = ""

            ' カード種別(認証方式がcardauthの時使用する）
            myCardType = ""

            ' 生体認証 デバイス種別(認証方式がbiometricauthの時使用する）
            myBiometricAuthDeviceType = ""

            ' 認証データのサイズ 複数有（上記までのセットを一行とした場合）
            myAuthDataSize2 = "0"
            ' 認証データ 複数有
            myAuthData2 = ""

            ' Starting at FirstArea means a fresh instance compares equal only to another instance
            ' whose area is also FirstArea.
            myAuthDataArea = BIO_AuthDataArea_FirstArea

            myExistAuthDataTotalCount = "0"

        End Sub

#End Region

#Region "Copy"

        ''' <summary>
        ''' 自分の内容をコピーした新しいインスタンスを返す
        ''' </summary>
        ''' <returns>Me の複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserAuthData
            ' Copy builds a fresh instance through the constructor and then overwrites the ten
            ' serialized properties. The XmlIgnore per-card values stay Nothing in the copy
            ' whatever the source holds.
            Dim objInfo As New CUserAuthData
            With objInfo
                ' Strings in .NET are immutable, so assigning the references is enough: setting a
                ' property on either instance later does not change the other.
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
#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserAuthData) As Boolean
            ' Compares the same ten properties Copy transfers, in the same order, with ordinal
            ' case-sensitive String.Equals, and returns False at the first difference. objInfo and
            ' every compared field of Me must be non-Nothing; a Nothing field on objInfo alone
            ' just gives False. Calls through an Object-typed reference still reach Object.Equals,
            ' which compares references.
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
            ' Reached only when all ten comparisons matched, so x.Equals(x.Copy()) is True
            ' whenever x's ten fields are non-Nothing.
            Return True
        End Function
#End Region

#Region "Tools"

        ''' <summary>
        ''' カード認証かどうかを返す
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks>DeviceAuthMethodがCardAuthかを調べる</remarks>
        Public Function IsCardAuth() As Boolean
            ' Select Case uses Visual Basic string comparison under the project's Option Compare
            ' setting and treats Nothing as "", so a Nothing method returns False without
            ' throwing. Because both constant sets hold "CardAuth", this agrees with IsCard under
            ' binary comparison.
            Select Case Me.DeviceAuthMethod
                Case DeviceAuthMethod_CardAuth
                    Return True
            End Select
            Return False
        End Function

#End Region

#Region "New Tools"
        ''' <summary>
        ''' 認証方式と情報種別の設定を同時に行う
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property AuthDataType() As AuthDataTypeEnum
            Get
                'バイオ
                If Me.IsBiometric Then
                    ' The getter checks Biometric first, then each named card type, then the
                    ' ExtraCardType_ prefix, and falls back to None. Every card predicate also
                    ' requires the method "CardAuth", so a CardType left from earlier card use
                    ' cannot change a biometric record. For example, "BiometricAuth" with CardType
                    ' "Felica" reads Biometric.
                    Return AuthDataTypeEnum.Biometric
                End If
                'フェリカ
                If Me.IsFelica Then
                    Return AuthDataTypeEnum.Felica
                End If
                'マイフェア
                If Me.IsMifare Then
                    Return AuthDataTypeEnum.Mifare
                End If
                If Me.IsHid Then
                    Return AuthDataTypeEnum.Hid
                End If
                If Me.IsMifarePid Then
                    Return AuthDataTypeEnum.MifarePid
                End If
                If Me.IsLegicPid Then
                    Return AuthDataTypeEnum.LegicPid
                End If
                If Me.IsSsfc Then
                    Return AuthDataTypeEnum.Ssfc
                End If
                If Me.IsFcfGeneral Then
                    Return AuthDataTypeEnum.FcfGeneral
                End If
                If Me.IsFcfCampus Then
                    Return AuthDataTypeEnum.FcfCampus
                End If
                If Me.IsHidiClass Then
                    Return AuthDataTypeEnum.HidIClass
                End If
                If Me.IsFelicaPrivate Then
                    Return AuthDataTypeEnum.FelicaPrivate
                End If
                ' Any CardType beginning with "ExtraCardType_" under "CardAuth" lands here, for
                ' example "ExtraCardType_Foo". None of the fixed card constants begins with that
                ' prefix, so this check never hides a named type.
                If Me.IsExtraCardType Then
                    Return AuthDataTypeEnum.ExtraCardType
                End If
                ' None covers an empty or unknown method, and also "CardAuth" with an empty or
                ' unrecognised CardType; for example, "CardAuth" with "" reaches this line.
                Return AuthDataTypeEnum.None
            End Get
            Set(ByVal Value As AuthDataTypeEnum)
                ' Each case writes both strings together so the getter returns the same enum
                ' value. For example, setting Mifare stores "CardAuth" and "Mifare", IsMifare then
                ' holds, and the getter returns Mifare. Biometric clears CardType. No case touches
                ' AuthData or BiometricAuthDeviceType.
                Select Case Value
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


                    ' None writes "" rather than Nothing to both fields, so Equals can still call
                    ' Equals on them afterwards.
                    Case AuthDataTypeEnum.None
                        Me.DeviceAuthMethod = ""
                        Me.CardType = ""
                End Select
            End Set
        End Property

#End Region

#Region "Old_Tools"
        'ここから使わない方向のもの
        ''' <summary>
        ''' 生体認証かどうかを返す
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function IsBiometric() As Boolean
            ' This is an ordinal exact match against METHOD_BIO, so Nothing, "" and any other
            ' spelling, such as "biometricauth", return False.
            If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then
                Return False
            End If
            If METHOD_BIO.Equals(DeviceAuthMethod) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' カードだったら真
        ''' </summary>
        ''' <returns></returns>
        Public Function IsCard() As Boolean
            ' Every card predicate calls this first, so no CardType value counts unless the method
            ' is exactly "CardAuth".
            If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then
                Return False
            End If
            If METHOD_CARD.Equals(DeviceAuthMethod) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' フェリカカードだったら真
        ''' </summary>
        ''' <returns></returns>
        Public Function IsFelica() As Boolean
            ' All card predicates follow this pattern: the IsCard gate, then an empty check, then
            ' a whole-string match against one constant.
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CARD_FELICA.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' マイフェアカードだったら真
        ''' </summary>
        ''' <returns></returns>
        Public Function IsMifare() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            ' A whole-string match keeps related names apart: a CardType of "MifarePid" fails here
            ' and satisfies only IsMifarePid.
            If CARD_MIFARE.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ハーティーカードだったら真
        ''' </summary>
        ''' <returns></returns>
        Public Function IsHid() As Boolean
            ' In the same way, "HidIClass" fails this whole-string test against "Hid" and
            ' satisfies only IsHidiClass, so the two HID-related types stay distinct.
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CARD_HID.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Only the prefix is tested, by StartsWith under the current culture with case
        ''' sensitivity. Any suffix passes, including none, so "ExtraCardType_" alone returns True.
        ''' </summary>
        Public Function IsExtraCardType() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CardType.StartsWith("ExtraCardType_") = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>パームカードタイプを追加</summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Function IsMifarePid() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CARD_MIFAREPID.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>パームカードタイプを追加</summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Function IsLegicPid() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CARD_LEGICPID.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>パームカードタイプを追加</summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Function IsSsfc() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CARD_SSFC.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>パームカードタイプを追加</summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Function IsFcfGeneral() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CARD_FCFGENERAL.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>パームカードタイプを追加</summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Function IsFcfCampus() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CARD_FCFCAMPUS.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Requires the biometric method first, then an exact case-sensitive match of
        ''' BiometricAuthDeviceType against "Au101"; any other method returns False whatever the
        ''' device type holds.
        ''' </summary>
        Public Function IsAu101() As Boolean
            If IsBiometric() = False Then
                Return False
            End If
            If BiometricAuthDeviceType Is Nothing OrElse "".Equals(BiometricAuthDeviceType) Then
                Return False
            End If
            If BIO_AU101.Equals(BiometricAuthDeviceType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same gate as IsAu101 but matches "Au102"; the two are exclusive because each needs a
        ''' whole-string match.
        ''' </summary>
        Public Function IsAu102() As Boolean
            If IsBiometric() = False Then
                Return False
            End If
            If BiometricAuthDeviceType Is Nothing OrElse "".Equals(BiometricAuthDeviceType) Then
                Return False
            End If
            If BIO_AU102.Equals(BiometricAuthDeviceType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>パームカードタイプを追加</summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Function IsHidiClass() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            If CARD_HIDICLASS.Equals(CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>パームカードタイプを追加</summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Function IsFelicaPrivate() As Boolean
            If IsCard() = False Then
                Return False
            End If
            If CardType Is Nothing OrElse "".Equals(CardType) Then
                Return False
            End If
            ' ToUpper on both sides makes this match ignore case, using the current culture's
            ' casing rules, unlike the ordinal matches in the other card predicates.
            If CARD_FELICAPRIVATE.ToUpper().Equals(CardType.ToUpper()) Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "AuthDataType Enum"
        ''' <summary>
        ''' Members get implicit values by position: Biometric is 0, None is 3, and Hid through
        ''' ExtraCardType run from 4 to 13. A new AuthDataTypeEnum variable therefore starts at
        ''' Biometric, not None, and inserting a member mid-list shifts every later value wherever
        ''' the numbers are stored.
        ''' </summary>
        Public Enum AuthDataTypeEnum
            Biometric
            Felica
            Mifare
            None

            'カラム追加 -- v5.3	Start --
            '▽認証情報の種別  - [常時]
            Hid               '値が無い場合は "" と表すこと。
            MifarePid         '値が無い場合は "" と表すこと。
            LegicPid          '値が無い場合は "" と表すこと。
            Ssfc              '値が無い場合は "" と表すこと。
            FcfGeneral        '値が無い場合は "" と表すこと。
            FcfCampus         '値が無い場合は "" と表すこと。
            HidIClass         'カラム追加 -- v5.3	End --
            FelicaPrivate     '値が無い場合は "" と表すこと。
            ''' <summary>
            ''' The AuthDataType getter reports ExtraCardType for any CardType with the
            ''' "ExtraCardType_" prefix under "CardAuth".
            ''' </summary>
            ExtraCardType           '値が無い場合は "" と表すこと。
        End Enum

#End Region

    End Class

End Namespace
