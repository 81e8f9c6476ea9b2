' Holds a card-authentication setting as strings: an action setting, a primary card type, a
' secondary card type (CardType2), a multi-select switch and a PIN digit count. It also holds
' three nested objects, for attributes, the enabled card-type list and USB identification. The
' constants give the recognized texts. Each read-only Is* property compares either CardType or
' CardType2 against one constant and returns False when that field is Nothing or empty. The
' constructor fills every field so that Copy and Equals can call into the nested objects directly.
' Copy duplicates the nested objects through their own Copy methods.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class CCardAuthSetting

#Region "Constants..."

        ''' <summary>
        ''' The card-type texts below are matched exactly by the Is* properties. String.Equals is
        ''' case-sensitive, so a CardType of "hid" does not satisfy IsHid.
        ''' </summary>
        Public Const CardTypeFelica As String = "Felica"
        Public Const CardTypeMifare As String = "Mifare"
        Public Const CardTypeHID As String = "Hid"
        Public Const CardTypeMifarePid As String = "MifarePid"
        Public Const CardTypeLegicPid As String = "LegicPid"
        Public Const CardTypeSsfc As String = "Ssfc"
        Public Const CardTypeFcfGeneral As String = "FcfGeneral"
        Public Const CardTypeFcfCampus As String = "FcfCampus"
        Public Const CardTypeHidIClass As String = "HidIClass"
        Public Const CardTypeFelicaPrivate As String = "FelicaPrivate"
        ''' <summary>
        ''' "Multiple" is tested by IsMultiple for the primary type and IsMultiple2 for the
        ''' secondary one.
        ''' </summary>
        Public Const CardTypeMultiple As String = "Multiple"
        ''' <summary>
        ''' These constants use underscore names but play the same role as the ones above.
        ''' IsTouchCardCac, IsTouchCardPiv and IsAndroid, plus their "2" forms, compare against
        ''' them.
        ''' </summary>
        Public Const CardType_TouchCardCac As String = "TouchCardCac"
        Public Const CardType_TouchCardPiv As String = "TouchCardPiv"
        Public Const CardType_Android As String = "Android"

        ''' <summary>
        ''' These are the texts intended for CardActionSetting. The class itself never checks that
        ''' the property holds one of them.
        ''' </summary>
        Public Const CardActionSetting_CardOnly As String = "CardOnly"
        Public Const CardActionSetting_CardWithPassword As String = "CardWithPassword"

#End Region

#Region "member..."

        ''' <summary>
        ''' The constructor initializes every field. The text fields start as "", the nested objects
        ''' are new instances, and the multi-select switch starts as "Off".
        ''' </summary>
        Private myCardActionSetting As String
        Private myCardType As String
        ''' <summary>
        ''' Holds the secondary card type. An empty value means none is set, which CanUseCardType2
        ''' reports as False.
        ''' </summary>
        Private myCardType2 As String
        ''' <summary>
        ''' The nested objects belong to this instance. Copy gives the new setting its own copies
        ''' instead of sharing these references.
        ''' </summary>
        Private myCardAuthAttributeSetting As CCardAuthAttributeSetting
        Private myEnableCardTypeList As CEnableCardTypeList
        Private myUsbDeviceIdentification As CUsbDeviceIdentification
        Private myMultiCardTypeSelectEnable As String

#End Region

#Region "Properties..."

        ''' <summary>
        ''' The setter stores any text, including Nothing. Equals calls .Equals on this value, so it
        ''' must be non-Nothing when Equals runs.
        ''' </summary>
        Public Property CardActionSetting() As String
            Get
                Return myCardActionSetting
            End Get
            Set(ByVal Value As String)
                myCardActionSetting = Value
            End Set
        End Property

        ''' <summary>The number of digits of a user's PIN with card-plus-PIN authentication (plug-in 035 checks it).</summary>
        Public Property PinCodeDigit() As String = ""

        ''' <summary>
        ''' The primary card type. Every Is* property without a "2" suffix reads this field.
        ''' </summary>
        Public Property CardType() As String
            Get
                Return myCardType
            End Get
            Set(ByVal Value As String)
                myCardType = Value
            End Set
        End Property

        ''' <summary>
        ''' The secondary card type. Every Is*2 property reads this field.
        ''' </summary>
        Public Property CardType2() As String
            Get
                Return myCardType2
            End Get
            Set(ByVal Value As String)
                myCardType2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals call methods on this object, so it must be non-Nothing whenever they
        ''' run. The constructor guarantees that at creation.
        ''' </summary>
        Public Property CardAuthAttributeSetting() As CCardAuthAttributeSetting
            Get
                Return myCardAuthAttributeSetting
            End Get
            Set(ByVal Value As CCardAuthAttributeSetting)
                myCardAuthAttributeSetting = Value
            End Set
        End Property

        Public Property EnableCardTypeList() As CEnableCardTypeList
            Get
                Return myEnableCardTypeList
            End Get
            Set(ByVal Value As CEnableCardTypeList)
                myEnableCardTypeList = Value
            End Set
        End Property

        Public Property UsbDeviceIdentification() As CUsbDeviceIdentification
            Get
                Return myUsbDeviceIdentification
            End Get
            Set(ByVal Value As CUsbDeviceIdentification)
                myUsbDeviceIdentification = Value
            End Set
        End Property

        ''' <summary>
        ''' Whether authentication card types can be selected per card (On | Off). The SdkLib sets
        ''' it to Nothing to leave the element out of what it sends.
        ''' </summary>
        Public Property MultiCardTypeSelectEnable() As String
            Get
                ' May hold Nothing. Equals compares it with the shared String.Equals, which
                ' accepts Nothing on either side.
                Return myMultiCardTypeSelectEnable
            End Get
            Set(ByVal Value As String)
                myMultiCardTypeSelectEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' MultiCardTypeSelectEnable as a flag: only the exact text "On" reads as True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMultiCardTypeSelectEnable() As Boolean
            Get
                ' Calling Equals on the literal means a Nothing field reads as False without an
                ' exception. "on" or "ON" also read as False.
                Return "On".Equals(myMultiCardTypeSelectEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning False stores "Off" rather than Nothing, so MultiCardTypeSelectEnable
                ' then reads back as "Off".
                myMultiCardTypeSelectEnable = If(Value, "On", "Off")
            End Set
        End Property

#End Region

#Region "Constructor..."

        ''' <summary>
        ''' Filling every field here is what lets Copy and Equals call members directly without
        ''' Nothing checks.
        ''' </summary>
        Public Sub New()
            Me.myCardActionSetting = ""
            Me.myCardType = ""
            Me.myCardType2 = ""
            Me.myCardAuthAttributeSetting = New CCardAuthAttributeSetting
            Me.myEnableCardTypeList = New CEnableCardTypeList
            Me.myUsbDeviceIdentification = New CUsbDeviceIdentification
            ' Defaults to "Off", so IsMultiCardTypeSelectEnable starts as False.
            Me.myMultiCardTypeSelectEnable = "Off"
        End Sub

#End Region

#Region "Methods..."

        ''' <summary>
        ''' Copies the string fields by reference, which is harmless because strings are immutable.
        ''' The three nested objects are copied by calling their Copy methods.
        ''' </summary>
        Public Function Copy() As CCardAuthSetting
            Dim objInfo As New CCardAuthSetting
            With objInfo
                .CardActionSetting = Me.CardActionSetting
                .CardType = Me.CardType
                .CardType2 = Me.CardType2
                ' Nested objects are copied through their own Copy, so changing the copy's nested
                ' settings leaves this instance unchanged.
                .CardAuthAttributeSetting = Me.CardAuthAttributeSetting.Copy
                .EnableCardTypeList = Me.EnableCardTypeList.Copy
                .UsbDeviceIdentification = Me.UsbDeviceIdentification.Copy
                .MultiCardTypeSelectEnable = Me.MultiCardTypeSelectEnable
                ' PinCodeDigit is copied here, but Equals does not compare it.
                .PinCodeDigit = Me.PinCodeDigit
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Judge whether argument objInfo and current instance bring about the same value.
        ''' </summary>
        ''' <param name="objInfo">the object to be compared.</param>
        ''' <returns>
        ''' True: same value
        ''' False: isn't same.
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCardAuthSetting) As Boolean
            ' objInfo must not be Nothing. Fields are checked in order, and the first mismatch
            ' returns False.
            With objInfo
                ' The comparison is case-sensitive, so "CardOnly" against "cardonly" returns
                ' False.
                If Not (Me.CardActionSetting.Equals(.CardActionSetting)) Then Return False
                If Not (Me.CardType.Equals(.CardType)) Then Return False
                If Not (Me.CardType2.Equals(.CardType2)) Then Return False
                ' The three nested objects are compared through their own Equals methods.
                If Not (Me.CardAuthAttributeSetting.Equals(.CardAuthAttributeSetting)) Then Return False
                If Not (Me.EnableCardTypeList.Equals(.EnableCardTypeList)) Then Return False
                If Not (Me.UsbDeviceIdentification.Equals(.UsbDeviceIdentification)) Then Return False
                ' The shared form tolerates Nothing on either side. Nothing against Nothing gives
                ' True, and Nothing against "Off" gives False.
                If Not String.Equals(Me.MultiCardTypeSelectEnable, .MultiCardTypeSelectEnable) Then Return False
            End With

            ' PinCodeDigit is not compared, so two settings that differ only in PIN digit count
            ' are reported as equal.
            Return True
        End Function

        ''' <summary>
        ''' implements CardAuth's IsHid function.
        ''' ex. pCardAuthSetting.IsHid
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' True: This setting is hid
        ''' </returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
         Public ReadOnly Property IsHid() As Boolean
            Get
                ' A Nothing or empty CardType returns False before any comparison is made. All the
                ' Is* properties below use this same guard.
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Only the exact text "Hid" matches. "HidIClass" does not count as HID here,
                ' because it is compared as a whole string and not as a prefix.
                If CardTypeHID.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' This method is that check whether target card type is ExtraCardType.
        ''' </summary>
        ''' <returns> 
        ''' True: target card type is extracard type.
        ''' False: target card type is not extracard type.
        ''' </returns>
        ''' <remarks> currently add for NFC. </remarks>
        Public Function IsExtraCardType() As Boolean
            ' The guard runs before StartsWith, which cannot be called on Nothing. An empty string
            ' also returns False.
            If CardType Is Nothing OrElse String.Empty.Equals(CardType) Then
                Return False
            End If

            ' A case-sensitive prefix test. "ExtraCardType_A" gives True, while "ExtraCardType"
            ' (no underscore) and "extracardtype_A" give False.
            If (Not CardType.StartsWith("ExtraCardType_")) Then
                Return False
            End If

            Return True
        End Function

        <XmlIgnore()> _
        Public ReadOnly Property IsHidIClass() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Only "HidIClass" matches. A plain "Hid" gives False here and True in IsHid.
                If CardTypeHidIClass.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsMifarePid() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Only "MifarePid" matches. A CardType of "Mifare" gives False.
                If CardTypeMifarePid.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsLegicPid() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Only "LegicPid" matches. Any other text, or Nothing or empty, gives False.
                If CardTypeLegicPid.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' check if the cardtype is Ssfc
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsSsfc() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Exact, case-sensitive match against "Ssfc".
                If CardTypeSsfc.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsFcfGeneral() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Only "FcfGeneral" matches, so "FcfCampus" gives False here.
                If CardTypeFcfGeneral.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsFcfCampus() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Only "FcfCampus" matches. This mirrors IsFcfGeneral.
                If CardTypeFcfCampus.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property CanUseCardType2() As Boolean
            Get
                ' Any non-empty text makes this True, even text outside the constants. For
                ' example, "Unknown" in CardType2 returns True.
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                Return True
            End Get
        End Property

        <XmlIgnore()> _
           Public ReadOnly Property IsFelicaPrivate() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Only "FelicaPrivate" matches. A plain "Felica" gives False.
                If CardTypeFelicaPrivate.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsFelica2() As Boolean
            Get
                ' Reads CardType2. A CardType2 of "FelicaPrivate" gives False here but True in
                ' IsFelicaPrivate2.
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                If CardTypeFelica.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsMifare2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' Only "Mifare" in CardType2 matches. "MifarePid" is tested separately by
                ' IsMifarePid2.
                If CardTypeMifare.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsHid2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' Only "Hid" in CardType2 matches. "HidIClass" is reported by IsHidIClass2
                ' instead.
                If CardTypeHID.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsHidIClass2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' The exact-match counterpart of IsHidIClass, applied to CardType2.
                If CardTypeHidIClass.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' check if the cardtype is Multiple
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsMultiple() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                If CardTypeMultiple.Equals(myCardType) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' check if the cardtype2 is Multiple
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsMultiple2() As Boolean
            Get
                ' This property has no XmlIgnore attribute, but it is read-only, so XmlSerializer
                ' does not write it anyway.
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                If CardTypeMultiple.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsMifarePid2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' The "MifarePid" check applied to CardType2. "Mifare" alone gives False.
                If CardTypeMifarePid.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsLegicPid2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' The "LegicPid" check applied to CardType2.
                If CardTypeLegicPid.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' check if the cardtype2 is Ssfc
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsSsfc2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' The "Ssfc" check applied to CardType2.
                If CardTypeSsfc.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsFcfGeneral2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' The "FcfGeneral" check applied to CardType2.
                If CardTypeFcfGeneral.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsFcfCampus2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' The "FcfCampus" check applied to CardType2.
                If CardTypeFcfCampus.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        <XmlIgnore()> _
           Public ReadOnly Property IsFelicaPrivate2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' The "FelicaPrivate" check applied to CardType2.
                If CardTypeFelicaPrivate.Equals(myCardType2) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' check if the cardtype is TouchCardCac
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsTouchCardCac() As Boolean
            Get
                ' String.IsNullOrEmpty is the same Nothing-or-empty guard that the other
                ' properties write out by hand.
                If String.IsNullOrEmpty(myCardType) Then
                    Return False
                End If
                If CardType_TouchCardCac.Equals(myCardType) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' check if the cardType2 is TouchCardCac
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsTouchCardCac2() As Boolean
            Get
                ' Same guard as IsTouchCardCac, but it reads CardType2.
                If String.IsNullOrEmpty(myCardType2) Then
                    Return False
                End If
                If CardType_TouchCardCac.Equals(myCardType2) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' check if the cardtype is TouchCardPiv
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property IsTouchCardPiv() As Boolean
            Get
                If String.IsNullOrEmpty(myCardType) Then
                    Return False
                End If
                ' Only "TouchCardPiv" matches, so "TouchCardCac" gives False here.
                If CardType_TouchCardPiv.Equals(myCardType) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' check if the cardType2 is CardTypeTouchCardPiv
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
           Public ReadOnly Property IsTouchCardPiv2() As Boolean
            Get
                If String.IsNullOrEmpty(myCardType2) Then
                    Return False
                End If
                ' The TouchCardPiv check applied to CardType2.
                If CardType_TouchCardPiv.Equals(myCardType2) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        <XmlIgnore()> _
           Public ReadOnly Property IsAndroid() As Boolean
            Get
                If myCardType Is Nothing OrElse myCardType.Length = 0 Then
                    Return False
                End If
                ' Only the exact text "Android" matches. "android" gives False.
                If CardType_Android.Equals(myCardType) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        <XmlIgnore()> _
           Public ReadOnly Property IsAndroid2() As Boolean
            Get
                If myCardType2 Is Nothing OrElse myCardType2.Length = 0 Then
                    Return False
                End If
                ' The Android check applied to CardType2.
                If CardType_Android.Equals(myCardType2) Then
                    Return True
                End If
                Return False
            End Get
        End Property

#End Region

    End Class
End Namespace
