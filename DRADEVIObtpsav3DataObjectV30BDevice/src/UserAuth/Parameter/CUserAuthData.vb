' Holds one user's authentication registration for XML serialization: the method and card-type
' strings plus the number, size and data, all kept as text. AuthDataType turns the method and
' card-type pair into an enum value and back, reading it through the Is* predicates, and every
' card predicate first requires the method to be the card method. Equals covers only the five
' serialized strings, while Copy clones every field. The bulk-maintenance region adds more
' per-kind payloads and edit flags. They are kept out of the XML and carried along only by Copy.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>認証情報</summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CUserAuthData
        ''' <summary>
        ''' DeviceAuthMethod, AuthNo, AuthDataSize, AuthData and CardType are the serialized fields.
        ''' The fields from AuthDataBio on back properties marked XmlIgnore, so they are not written
        ''' to XML; the card payloads start empty, as bulk maintenance (004) reads their lengths.
        ''' </summary>
        Private myDeviceAuthMethod As String             'DeviceAuthMethod
        Private myAuthNo As String   'AuthNo
        ''' <summary>
        ''' The size is held as text rather than a number, and nothing here ties it to the length of
        ''' AuthData.
        ''' </summary>
        Private myAuthDataSize As String                 'AuthDataSize
        Private myAuthData As String                     'AuthData
        Private myCardType As String                     'CardType
        ''' <summary>
        ''' The two biometric fields have no initializer and start as Nothing, unlike the card
        ''' payloads below them.
        ''' </summary>
        Private myAuthDataBio As String                  'AuthDataBio
        Private myAuthDataBioMatch As String             'AuthDataBioMatch  Biometric認証の一致データ
        Private myAuthDataMifare As String = ""          'AuthDataMifare
        Private myAuthDataFelica As String = ""
        Private myAuthDataFcfGeneric As String = ""
        Private myAuthDataFcfCampus As String = ""
        Private myAuthDataSsfc As String = ""
        Private myAuthDataMifarePid As String = ""
        Private myAuthDataLegicPid As String = ""

        ''' <summary>
        ''' These strings are the values DeviceAuthMethod is compared with. "Unidentified" matches
        ''' neither IsBiometric nor IsCard, so it reads back from AuthDataType as None.
        ''' </summary>
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_Unidentified As String = "Unidentified"

        ''' <summary>
        ''' METHOD_BIO and METHOD_CARD hold the same strings as DeviceAuthMethod_BiometricAuth and
        ''' DeviceAuthMethod_CardAuth, so either pair can be used to set or test the method.
        ''' </summary>
        Public Const METHOD_BIO As String = "BiometricAuth"
        Public Const METHOD_CARD As String = "CardAuth"

        ''' <summary>
        ''' These are the exact CardType strings that the AuthDataType setter writes and the card
        ''' predicates test, compared case-sensitively.
        ''' </summary>
        Public Const CARD_FELICA As String = "Felica"
        Public Const CARD_MIFARE As String = "Mifare"
        Public Const CARD_HID As String = "Hid"
        Public Const CARD_MIFAREPID As String = "MifarePid"
        Public Const CARD_LEGICPID As String = "LegicPid"
        Public Const CARD_SSFC As String = "Ssfc"
        Public Const CARD_FCFGENERAL As String = "FcfGeneral"
        Public Const CARD_FCFCAMPUS As String = "FcfCampus"

    #Region "Constructor"
        ''' <summary>
        ''' データオブジェクトInfo
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' Only the five serialized fields are set here, so Equals can call String.Equals on
            ' each of them without meeting Nothing. The card payloads get their empty strings from
            ' field initializers.
            myDeviceAuthMethod = ""
            myAuthNo = ""
            ' The size starts as the text "0" rather than empty, so a fresh object pairs no data
            ' with a zero size.
            myAuthDataSize = "0"
            myAuthData = ""
            myCardType = ""
        End Sub
    #End Region


    #Region " プロパティ "

        ''' <summary>認証方式選択</summary>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal Value As String)
                myDeviceAuthMethod = Value
            End Set
        End Property

        ''' <summary>認証番号</summary>
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal Value As String)
                myAuthNo = Value
            End Set
        End Property


        ''' <summary>認証データ容量</summary>
        Public Property AuthDataSize() As String
            Get
                Return myAuthDataSize
            End Get
            Set(ByVal Value As String)
                myAuthDataSize = Value
            End Set
        End Property


        ''' <summary>認証データ</summary>
        Public Property AuthData() As String
            Get
                Return myAuthData
            End Get
            Set(ByVal Value As String)
                myAuthData = Value
            End Set
        End Property


        ''' <summary>カード認証情報詳細</summary>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal Value As String)
                myCardType = Value
            End Set
        End Property


        ''' <summary>生体認証の登録データ</summary>
        <XmlIgnore()> _
        Public Property AuthDataBio() As String
            Get
                Return myAuthDataBio
            End Get
            Set(ByVal Value As String)
                myAuthDataBio = Value
            End Set
        End Property


        ''' <summary>生体認証の照合データ</summary>
        <XmlIgnore()> _
        Public Property AuthDataBioMatch() As String
            Get
                Return myAuthDataBioMatch
            End Get
            Set(ByVal Value As String)
                myAuthDataBioMatch = Value
            End Set
        End Property


        ''' <summary>Mifareカードの認証情報</summary>
        <XmlIgnore()> _
        Public Property AuthDataMifare() As String
            Get
                Return myAuthDataMifare
            End Get
            Set(ByVal Value As String)
                myAuthDataMifare = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property AuthDataFelica() As String
            Get
                Return myAuthDataFelica
            End Get
            Set(ByVal Value As String)
                myAuthDataFelica = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property AuthDataFcfGeneric() As String
            Get
                Return myAuthDataFcfGeneric
            End Get
            Set(ByVal Value As String)
                myAuthDataFcfGeneric = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property AuthDataFcfCampus() As String
            Get
                Return myAuthDataFcfCampus
            End Get
            Set(ByVal Value As String)
                myAuthDataFcfCampus = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property AuthDataSsfc() As String
            Get
                Return myAuthDataSsfc
            End Get
            Set(ByVal Value As String)
                myAuthDataSsfc = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property AuthDataMifarePid() As String
            Get
                Return myAuthDataMifarePid
            End Get
            Set(ByVal Value As String)
                myAuthDataMifarePid = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property AuthDataLegicPid() As String
            Get
                Return myAuthDataLegicPid
            End Get
            Set(ByVal Value As String)
                myAuthDataLegicPid = Value
            End Set
        End Property
    #End Region

    #Region "ユーティリティ == Wildcard用 =="

        ''' <summary>シャローコピー</summary>
        ''' <returns>コピー分</returns>
        ''' <remarks></remarks>
        ''' <summary>Whether the data is to be written (reset with its user's flag).</summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.None

        Public Function Copy() As CUserAuthData

            ' Every field is a text or an edit state, so a shallow copy is a whole one: the
            ' serialized properties, the card and biometric payloads and bulk maintenance's (004)
            ' per-kind data and edit states, which its user editor and its write read from copies.
            Return DirectCast(MemberwiseClone(), CUserAuthData)

        End Function

        ''' <summary>プロパティ一覧一致判定</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>すべてのプロパティ一致の場合True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserAuthData) As Boolean
            ' Only DeviceAuthMethod, AuthNo, AuthDataSize, AuthData and CardType are compared,
            ' ordinally and case-sensitively. The biometric and card payloads, the
            ' bulk-maintenance data and all edit flags are ignored, so two objects that differ
            ' only in AuthDataMifare compare equal. objInfo must not be Nothing.
            With objInfo

                If Not Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) Then
                    Return False
                End If
                If Not Me.AuthNo.Equals(.AuthNo) Then
                    Return False
                End If
                If Not Me.AuthDataSize.Equals(.AuthDataSize) Then
                    Return False
                End If
                If Not Me.AuthData.Equals(.AuthData) Then
                    Return False
                End If
                If Not Me.CardType.Equals(.CardType) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary> カード認証の場合はTrue
        ''' 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsCardAuth() As Boolean
            ' Tests the same "CardAuth" string that IsCard tests, but through Select Case instead
            ' of String.Equals; a method of Nothing or empty gives False.
            Select Case Me.DeviceAuthMethod
                Case CUserAuthData.DeviceAuthMethod_CardAuth
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Not written to XML; its value is derived from the serialized DeviceAuthMethod and
        ''' CardType, which already carry the same information.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AuthDataType() As AuthDataTypeEnum
            Get
                ' Each predicate matches one exact string, and the method is either biometric or
                ' card, so at most one branch can be true and the order of the chain does not
                ' change the result. For example, method "CardAuth" with CardType "Hid" gives Hid,
                ' while a card method with an unknown or empty CardType falls through to None.
                If IsBiometric() Then
                    Return AuthDataTypeEnum.Biometric
                ElseIf IsFelica() Then
                    Return AuthDataTypeEnum.Felica
                ElseIf IsMifare() Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf IsHid() Then
                    Return AuthDataTypeEnum.Hid
                ElseIf IsMifarePid() Then
                    Return AuthDataTypeEnum.MifarePid
                ElseIf IsLegicPid() Then
                    Return AuthDataTypeEnum.LegicPid
                ElseIf IsSsfc() Then
                    Return AuthDataTypeEnum.Ssfc
                ElseIf IsFcfGeneral() Then
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf IsFcfCampus() Then
                    Return AuthDataTypeEnum.FcfCampus
                ElseIf IsFelicaPrivate() Then
                    Return AuthDataTypeEnum.FelicaPrivate
                ElseIf IsHidiClass() Then
                    Return AuthDataTypeEnum.HidiClass
                Else
                    Return AuthDataTypeEnum.None
                End If
            End Get
            Set(ByVal value As AuthDataTypeEnum)
                ' Only DeviceAuthMethod and CardType are written; AuthData, AuthDataSize and the
                ' payloads are left as they are. An alias value lands in the case of the member it
                ' equals, e.g. Fcf sets CardType "FcfGeneral".
                Select Case value
                    Case AuthDataTypeEnum.Biometric
                        ' CardType is cleared so that a leftover card kind does not stay stored
                        ' next to the biometric method.
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_BIO
                        Me.CardType = ""
                    Case AuthDataTypeEnum.Felica
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_FELICA
                    Case AuthDataTypeEnum.Mifare
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_MIFARE
                    Case AuthDataTypeEnum.Hid
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_HID
                    Case AuthDataTypeEnum.MifarePid
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_MIFAREPID
                    Case AuthDataTypeEnum.LegicPid
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_LEGICPID
                    Case AuthDataTypeEnum.Ssfc
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_SSFC
                    Case AuthDataTypeEnum.FcfGeneral
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_FCFGENERAL
                    Case AuthDataTypeEnum.FcfCampus
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_FCFCAMPUS
                    Case AuthDataTypeEnum.FelicaPrivate
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        ' FelicaPrivate and HidiClass use constants declared in the
                        ' bulk-maintenance region further down.
                        Me.CardType = CUserAuthData.CARD_FELICAPRIVATE
                    Case AuthDataTypeEnum.HidiClass
                        Me.DeviceAuthMethod = CUserAuthData.METHOD_CARD
                        Me.CardType = CUserAuthData.CARD_HIDICLASS
                    ' None clears both strings, which then read back as None. Multiple, Android,
                    ' ExtraCard, IC and IC2 have no case, so assigning them changes nothing, and
                    ' the getter never returns them.
                    Case AuthDataTypeEnum.None
                        Me.DeviceAuthMethod = ""
                        Me.CardType = ""
                End Select
            End Set
        End Property

        ''' <summary>
        ''' 登録データ種類
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AuthDataTypeEnum
            ''' <summary>
            ''' Members take positional values starting at 0, so Biometric is 0 and None is 3. A
            ''' default or uninitialized variable of this type is therefore Biometric, and inserting
            ''' a member shifts the value of every member after it.
            ''' </summary>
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
            FelicaPrivate
            HidiClass
            Multiple
            Android
            ExtraCard
            IC
            IC2
            ' The names bulk maintenance (004) also gives FcfGeneral, FcfCampus, Ssfc, MifarePid and LegicPid
            Fcf = FcfGeneral
            Cam = FcfCampus
            FCF_CAM = FcfCampus
            SSFC1131 = Ssfc
            MIFARE_ID = MifarePid
            LEGIC_ID = LegicPid
        End Enum

        Public Function IsBiometric() As Boolean
            ' An empty or Nothing method is rejected before the comparison. String.Equals is
            ' ordinal, so "biometricauth" does not count as biometric.
            If (DeviceAuthMethod Is Nothing) OrElse ("".Equals(DeviceAuthMethod)) Then
                Return False
            End If
            If METHOD_BIO.Equals(DeviceAuthMethod) Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Function IsCard() As Boolean
            ' Every card-kind predicate calls this first, so a card type is recognised only while
            ' the method is exactly "CardAuth".
            If (DeviceAuthMethod Is Nothing) OrElse ("".Equals(DeviceAuthMethod)) Then
                Return False
            End If
            If METHOD_CARD.Equals(DeviceAuthMethod) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsFelica() As Boolean
            ' A CardType left over from an earlier card registration is ignored once the method is
            ' no longer the card method; e.g. method "BiometricAuth" with CardType "Felica" gives
            ' False here. The other card predicates follow the same three steps, each with its own
            ' constant.
            If Me.IsCard = False Then
                Return False
            End If
            ' An empty or Nothing CardType is rejected before the comparison, so a card method
            ' with no kind selected gives False from every card predicate.
            If ((CardType Is Nothing) OrElse ("".Equals(CardType))) Then
                Return False
            End If
            If CUserAuthData.CARD_FELICA.Equals(CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Function IsMifare() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If ((CardType Is Nothing) OrElse ("".Equals(CardType))) Then
                Return False
            End If
            If CUserAuthData.CARD_MIFARE.Equals(CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Function IsHid() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If ((CardType Is Nothing) OrElse ("".Equals(CardType))) Then
                Return False
            End If
            If CUserAuthData.CARD_HID.Equals(CardType) Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Function IsMifarePid() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If ((CardType Is Nothing) OrElse ("".Equals(CardType))) Then
                Return False
            End If
            If CUserAuthData.CARD_MIFAREPID.Equals(CardType) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsLegicPid() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If ((CardType Is Nothing) OrElse ("".Equals(CardType))) Then
                Return False
            End If
            If CUserAuthData.CARD_LEGICPID.Equals(CardType) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSsfc() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If ((CardType Is Nothing) OrElse ("".Equals(CardType))) Then
                Return False
            End If
            If CUserAuthData.CARD_SSFC.Equals(CardType) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsFcfGeneral() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If ((CardType Is Nothing) OrElse ("".Equals(CardType))) Then
                Return False
            End If
            If CUserAuthData.CARD_FCFGENERAL.Equals(CardType) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsFcfCampus() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If ((CardType Is Nothing) OrElse ("".Equals(CardType))) Then
                Return False
            End If
            If CUserAuthData.CARD_FCFCAMPUS.Equals(CardType) Then
                Return True
            Else
                Return False
            End If
        End Function

    #End Region

#Region "Bulk maintenance (004)"
        ''' <summary>
        ''' The card and biometric data that bulk maintenance (004) keeps per kind, and whether each
        ''' is to be written (NotUse: nothing to write); not serialized, like the payloads above.
        ''' </summary>
        <XmlIgnore()> Public Property AuthDataAndroid() As String = ""
        ''' <summary>
        ''' These two biometric values and BiometricAuthDeviceType have no initializer and start as
        ''' Nothing, while the other payloads in this region start empty.
        ''' </summary>
        <XmlIgnore()> Public Property AuthDataBio2() As String
        <XmlIgnore()> Public Property AuthDataBioMatch2() As String
        <XmlIgnore()> Public Property AuthDataFcf() As String = ""
        <XmlIgnore()> Public Property AuthDataFcfCam() As String = ""
        <XmlIgnore()> Public Property AuthDataFelicaPrivate() As String = ""
        <XmlIgnore()> Public Property AuthDataHid() As String = ""
        <XmlIgnore()> Public Property AuthDataHidiClass() As String = ""
        <XmlIgnore()> Public Property AuthDataMultiple() As String = ""
        <XmlIgnore()> Public Property AuthDataOther() As String = ""
        ''' <summary>The biometric reader of the template (Au101, Au102).</summary>
        <XmlIgnore()> Public Property BiometricAuthDeviceType() As String
        ''' <summary>
        ''' Every per-kind flag starts as NotUse, meaning nothing to write, whereas the object-wide
        ''' EditFlag starts as None.
        ''' </summary>
        <XmlIgnore()> Public Property AndroidEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property BioEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property BioEditFlag2() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property ExtraCardEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property Fcf_CamEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property Fcf_GenEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property FelicaEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property FelicaPrivateEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property HidEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property HidiClassEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property LegicPidEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property MifareEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property MifarePidEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property MultipleEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property OtherIcEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse
        <XmlIgnore()> Public Property SsfcEditFlag() As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotUse

        ''' <summary>
        ''' The enum member HidiClass is paired with the string "HidIClass", and a stored CardType
        ''' must match this exact casing for IsHidiClass to return True; "HidiClass" spelled like
        ''' the enum name gives False.
        ''' </summary>
        Public Const CARD_FELICAPRIVATE As String = "FelicaPrivate"
        Public Const CARD_HIDICLASS As String = "HidIClass"

        ''' <summary>
        ''' No separate empty check is needed, because String.Equals against a constant returns
        ''' False for a Nothing or empty CardType, giving the same result as the longer predicates.
        ''' </summary>
        Public Function IsFelicaPrivate() As Boolean
            Return IsCard() AndAlso CARD_FELICAPRIVATE.Equals(CardType)
        End Function

        Public Function IsHidiClass() As Boolean
            Return IsCard() AndAlso CARD_HIDICLASS.Equals(CardType)
        End Function

        ''' <summary>
        ''' The authentication devices a user is enabled for (CUserInfo.EnableAuthDevice, bits):
        ''' the first and second biometric reader, and the card kinds with a bit of their own.
        ''' </summary>
        <Flags()> _
        Public Enum AuthDeviceEnable
            ''' <summary>
            ''' Each value is a single bit, so several devices combine with Or; e.g. Biometric Or
            ''' HidiClass is 9. A test such as (value And FelicaPrivate) &lt;&gt; 0 checks one
            ''' device, and None (0) means no device.
            ''' </summary>
            None = 0
            Biometric = 1
            Biometric2 = 2
            FelicaPrivate = 4
            HidiClass = 8
        End Enum
#End Region

    End Class
End Namespace
