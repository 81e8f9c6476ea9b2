' Holds user-authentication parameter settings as XML-serializable data objects: function limits,
' LDAP server and LDAP user details, NDS and NTLM details, print easy-authentication state,
' pattern lists and selections, link buttons, selection entries and numeric controls. Most
' settings are kept as strings so that XmlSerializer writes them as text, and Boolean Is* wrappers
' marked XmlIgnore translate that text to and from True/False without being serialized. Each class
' has a Copy that builds a new instance through its constructor and then overwrites the fields,
' and a typed Equals that compares fields in order and returns False at the first mismatch. Nested
' objects are copied and compared by calling their own Copy and Equals: CLdapServerInfo owns a
' CSearchAttributeAuth, CMiddleServerAuthentication owns a CExtensionSetting, and the two list
' classes handle their elements one by one.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 機能制限データクラス
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="FunctionLimit")> _
    Public Class CFunctionLimit

        ''' <summary>
        ''' On/Off text for the scan-to-USB limit; IsEnableScanToUsb matches these exact strings,
        ''' and its setter writes them back.
        ''' </summary>
        Public Const FUNC_EnableScanToUsb_ON As String = "On"
        Public Const FUNC_EnableScanToUsb_OFF As String = "Off"

        Public Const FUNC_AddressManualInput_ON As String = "On"
        Public Const FUNC_AddressManualInput_OFF As String = "Off"
        Public Const FUNC_AddressManualInput_FAXONLY As String = "FaxOnly"

        ' 共通（機能制限設定）
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>
        ''' Shared On/Off text used by the color-job limit, by the four multi-link fields, and by
        ''' convToBool when it reads a setting that is not "True" or "False".
        ''' </summary>
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Further enabled states that convToBool maps to True, so a field holding "All" or
        ''' "BlackOnly" reads as enabled through its Is* wrapper.
        ''' </summary>
        Public Const FUNC_ENABLE_ALL As String = "All"
        Public Const FUNC_ENABLE_BLACKONLY As String = "BlackOnly"

        ''' <summary>
        ''' The string fields hold either Boolean text ("True"/"False") or the On/Off/All/BlackOnly
        ''' words; the Is* properties interpret that text, and the plain properties pass it through
        ''' unchanged for XML.
        ''' </summary>
        Private myEnablePrint As String
        Private myEnableScan As String
        Private myEnablePrintSend As String
        Private myEnableCopy As String
        Private myEnableFaxSend As String
        ''' <summary>
        ''' Plain Boolean that IsModified reports. Copy does not carry it over, and Equals does not
        ''' compare it.
        ''' </summary>
        Private myModifyFlag As Boolean
        Private myEnableScanToUsb As String
        Private myEnablePrintColorJobLimit As String

        ' マルチ連動
        Private myEnablePrint2 As String
        ''' <summary>
        ''' Multi-link fields start at Off. No Is* wrapper exists for them here, so callers read and
        ''' write the raw text.
        ''' </summary>
        Private myEnableScan2 As String
        Private myEnableCopy2 As String
        Private myEnableFaxSend2 As String

        ''' <summary>
        ''' プロパティ メンバとしてはString
        ''' </summary>
        Public Property EnablePrint() As String
            Get
                ' Serialized as text. IsEnablePrint reads and writes this same field, so the two
                ' views always match.
                Return myEnablePrint
            End Get
            Set(ByVal Value As String)
                myEnablePrint = Value
            End Set
        End Property
        Public Property EnableScan() As String
            Get
                Return myEnableScan
            End Get
            Set(ByVal Value As String)
                myEnableScan = Value
            End Set
        End Property
        ''' <summary>
        ''' プロパティ
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnablePrintSend() As String
            Get
                ' Marked XmlIgnore, so this value is neither written nor read by XmlSerializer.
                ' After deserialization it keeps whatever the constructor set ("True").
                Return myEnablePrintSend
            End Get
            Set(ByVal Value As String)
                myEnablePrintSend = Value
            End Set
        End Property
        Public Property EnableCopy() As String
            Get
                Return myEnableCopy
            End Get
            Set(ByVal Value As String)
                myEnableCopy = Value
            End Set
        End Property
        Public Property EnableFaxSend() As String
            Get
                Return myEnableFaxSend
            End Get
            Set(ByVal Value As String)
                myEnableFaxSend = Value
            End Set
        End Property
        ''' <summary>
        ''' Raw On/Off text. IsEnableScanToUsb is the Boolean view of this field.
        ''' </summary>
        Public Property EnableScanToUsb() As String
            Get
                Return myEnableScanToUsb
            End Get
            Set(ByVal Value As String)
                myEnableScanToUsb = Value
            End Set
        End Property
        ''' <summary>
        ''' フラグ有無
        ''' True  あり
        ''' False なし
        ''' </summary>
        Public Property ModifyFlag() As Boolean
            Get
                ' Not marked XmlIgnore, so it is serialized with the other settings, even though
                ' Copy and Equals skip it.
                Return myModifyFlag
            End Get
            Set(ByVal Value As Boolean)
                myModifyFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' Raw On/Off text for the color-job limit. The IsEnablePrintColorJobLimit getter fills in
        ''' Off when this is Nothing or empty.
        ''' </summary>
        Public Property EnablePrintColorJobLimit() As String
            Get
                Return myEnablePrintColorJobLimit
            End Get
            Set(ByVal Value As String)
                myEnablePrintColorJobLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' マルチ連動プロパティ
        ''' </summary>
        Public Property EnablePrint2() As String
            Get
                ' The second (multi-link) set of limits is serialized like the first set but
                ' defaults to Off rather than "True".
                Return myEnablePrint2
            End Get
            Set(ByVal Value As String)
                myEnablePrint2 = Value
            End Set
        End Property
        Public Property EnableScan2() As String
            Get
                Return myEnableScan2
            End Get
            Set(ByVal Value As String)
                myEnableScan2 = Value
            End Set
        End Property
        Public Property EnableCopy2() As String
            Get
                Return myEnableCopy2
            End Get
            Set(ByVal Value As String)
                myEnableCopy2 = Value
            End Set
        End Property
        Public Property EnableFaxSend2() As String
            Get
                Return myEnableFaxSend2
            End Get
            Set(ByVal Value As String)
                myEnableFaxSend2 = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Sub New()
            ' The five basic limits start as Boolean text, which convToBool parses directly.
            ' Example: "True" goes through Boolean.TryParse and yields True.
            myEnablePrint = "True"
            myEnableScan = "True"
            myEnablePrintSend = "True"
            myEnableCopy = "True"
            myEnableFaxSend = "True"
            ' The constructor starts scan-to-USB at Off, while SetDefault sets it to On. A fresh
            ' instance and a reset one therefore differ in this field.
            myEnableScanToUsb = FUNC_EnableScanToUsb_OFF
            myEnablePrintColorJobLimit = FUNC_COMMON_OFF

            ' マルチ連動
            myEnablePrint2 = FUNC_COMMON_OFF
            myEnableScan2 = FUNC_COMMON_OFF
            myEnableCopy2 = FUNC_COMMON_OFF
            myEnableFaxSend2 = FUNC_COMMON_OFF
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Function Copy() As CFunctionLimit
            ' The new instance starts from constructor defaults and then takes each string field
            ' from this one. ModifyFlag is not assigned, so the copy's flag stays False.
            Dim objDst As New CFunctionLimit
            With objDst
                .EnablePrint() = EnablePrint()
                .EnableScan() = EnableScan()
                .EnablePrintSend() = EnablePrintSend()
                .EnableCopy() = EnableCopy()
                .EnableFaxSend() = EnableFaxSend()
                .EnableScanToUsb() = EnableScanToUsb()
                .EnablePrintColorJobLimit() = EnablePrintColorJobLimit()

                ' マルチ連動
                .EnablePrint2() = EnablePrint2()
                .EnableScan2() = EnableScan2()
                .EnableCopy2() = EnableCopy2()
                .EnableFaxSend2() = EnableFaxSend2()

            End With
            Return objDst
        End Function
        ''' <summary>
        ''' 内容の比較を行う（コレクションの大文字小文字は吸収）
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Function Equals(ByVal objInfo As CFunctionLimit) As Boolean
            ' Compares the eleven string fields without regard to case by lowering both sides.
            ' Example: "On" against "on" passes, and "On" against "Off" returns False. objInfo and
            ' every compared field on both sides must be non-Nothing, because ToLower is called on
            ' each.
            With objInfo
                If Not (EnablePrint.ToLower).Equals(.EnablePrint.ToLower) Then
                    Return False
                End If
                If Not (EnableScan.ToLower).Equals(.EnableScan.ToLower) Then
                    Return False
                End If
                If Not (EnablePrintSend.ToLower).Equals(.EnablePrintSend.ToLower) Then
                    Return False
                End If
                If Not (EnableCopy.ToLower).Equals(.EnableCopy.ToLower) Then
                    Return False
                End If
                If Not (EnableFaxSend.ToLower).Equals(.EnableFaxSend.ToLower) Then
                    Return False
                End If
                If Not (EnableScanToUsb.ToLower).Equals(.EnableScanToUsb.ToLower) Then
                    Return False
                End If
                ' This field needs a value here too. Reading IsEnablePrintColorJobLimit first
                ' turns Nothing or empty into Off.
                If Not (EnablePrintColorJobLimit.ToLower).Equals(.EnablePrintColorJobLimit.ToLower) Then
                    Return False
                End If

                ' マルチ連動
                If Not (EnablePrint2.ToLower).Equals(.EnablePrint2.ToLower) Then
                    Return False
                End If
                If Not (EnableScan2.ToLower).Equals(.EnableScan2.ToLower) Then
                    Return False
                End If
                If Not (EnableCopy2.ToLower).Equals(.EnableCopy2.ToLower) Then
                    Return False
                End If
                If Not (EnableFaxSend2.ToLower).Equals(.EnableFaxSend2.ToLower) Then
                    Return False
                End If

            End With
            ' Reached only when all eleven string fields matched. ModifyFlag plays no part in the
            ' result.
            Return True
        End Function
        ''' <summary>
        ''' 初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            ' Assigning Boolean True to these String fields stores the text "True" by VB
            ' conversion, the same text the constructor uses.
            myEnablePrint = True
            myEnableScan = True
            myEnablePrintSend = True
            myEnableCopy = True
            myEnableFaxSend = True
            ' SetDefault turns scan-to-USB On, unlike the constructor, which sets Off.
            myEnableScanToUsb = FUNC_EnableScanToUsb_ON
            myEnablePrintColorJobLimit = FUNC_COMMON_OFF

            ' マルチ連動
            myEnablePrint2 = FUNC_COMMON_OFF
            myEnableScan2 = FUNC_COMMON_OFF
            myEnableCopy2 = FUNC_COMMON_OFF
            myEnableFaxSend2 = FUNC_COMMON_OFF

        End Sub
        ''' <summary>
        ''' メンバ をブール値に変換します
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnablePrint() As Boolean
            Get
                ' convToBool turns the stored text into a Boolean. Example: "BlackOnly" reads as
                ' True, and any unknown text reads as False.
                Return convToBool(myEnablePrint)
            End Get
            Set(ByVal Value As Boolean)
                ' A Boolean stored into the String field becomes "True" or "False", which the
                ' getter parses back unchanged.
                myEnablePrint = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ をブール値に変換します
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScan() As Boolean
            Get
                ' Same conversion as IsEnablePrint, applied to the scan field.
                Return convToBool(myEnableScan)
            End Get
            Set(ByVal Value As Boolean)
                myEnableScan = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ をブール値に変換します
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnablePrintSend() As Boolean
            Get
                ' Same conversion for the print-send field. This wrapper is also XmlIgnore, so
                ' neither view of the field is serialized.
                Return convToBool(myEnablePrintSend)
            End Get
            Set(ByVal Value As Boolean)
                myEnablePrintSend = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ をブール値に変換します
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCopy() As Boolean
            Get
                ' Same conversion for the copy field.
                Return convToBool(myEnableCopy)
            End Get
            Set(ByVal Value As Boolean)
                myEnableCopy = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ をブール値に変換します
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableFaxSend() As Boolean
            Get
                ' Same conversion for the fax-send field.
                Return convToBool(myEnableFaxSend)
            End Get
            Set(ByVal Value As Boolean)
                myEnableFaxSend = Value
            End Set
        End Property
        ''' <summary>
        ''' Uses an exact, case-sensitive match against "On" rather than convToBool. Example: "on"
        ''' or "True" reads as False here, although Equals treats "on" and "On" as equal.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanToUsb() As Boolean
            Get
                If myEnableScanToUsb = FUNC_EnableScanToUsb_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' The setter writes the On/Off constants, never Boolean text, so the getter's
                    ' exact match holds after any set.
                    myEnableScanToUsb = FUNC_EnableScanToUsb_ON
                Else
                    myEnableScanToUsb = FUNC_EnableScanToUsb_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' フラグのONorOFF
        ''' True:フラグ有
        ''' False:フラグ無し
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsModified() As Boolean
            ' Returns the stored flag only. Nothing in this class sets it except the ModifyFlag
            ' property.
            Return myModifyFlag
        End Function
        ''' <summary>
        ''' エラーフラグのONorOFF
        ''' True:フラグ有
        ''' False:フラグ無し
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Always returns False. This class keeps no error state.
            Return False
        End Function
        ''' <summary>
        ''' Unlike the other Is* properties, this one normalizes its field before testing it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnablePrintColorJobLimit() As Boolean
            Get
                ' A read has a side effect: Nothing or "" is replaced by Off in the field. A later
                ' Equals or serialization then sees "Off".
                If myEnablePrintColorJobLimit Is Nothing OrElse myEnablePrintColorJobLimit.Length = 0 Then
                    myEnablePrintColorJobLimit = FUNC_COMMON_OFF
                End If
                ' Exact, case-sensitive match. "on" reads as False.
                If myEnablePrintColorJobLimit = FUNC_COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnablePrintColorJobLimit = FUNC_COMMON_ON
                Else
                    myEnablePrintColorJobLimit = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ' 機能制限（マルチ連動）
        Private Shared Function convToBool(ByVal target As String) As Boolean
            ' Converts stored limit text to a Boolean in two stages. Boolean text is tried first,
            ' then the On/Off/All/BlackOnly words, and anything else falls through to False.
            Dim val As Boolean = False
            ' Boolean.TryParse accepts "True" and "False" in any case, with surrounding white
            ' space. Example: " true " yields True, and "Off" fails here and moves on to the
            ' Select Case.
            If Boolean.TryParse(target, val) Then
                Return val
            Else
                Select Case target
                    ' The word match is case-sensitive. "All", "On" and "BlackOnly" count as
                    ' enabled, while "on" does not match and ends at False.
                    Case FUNC_ENABLE_ALL, FUNC_COMMON_ON, FUNC_ENABLE_BLACKONLY
                        Return True
                    Case FUNC_COMMON_OFF
                        Return False
                End Select
            End If
            ' Reached for text that matched nothing, including Nothing or "", so an unreadable
            ' setting counts as disabled.
            Return False
        End Function

    End Class

    ''' <summary>
    ''' LDAP情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="LdapServerInfo")> _
    Public Class CLdapServerInfo
        ''' <summary>
        ''' The LDAP settings are all strings, even the ports and timeout, so Equals compares their
        ''' text and not their numeric values.
        ''' </summary>
        Private myServerAddress As String
        Private mySslOn As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myTimeOut As String
        Private mySearchBase As String
        Private mySearchAttribute As String
        ''' <summary>
        ''' Owned nested object that the constructor creates. Copy and Equals both depend on it
        ''' being non-Nothing.
        ''' </summary>
        Private mySearchAttributeAuth As CSearchAttributeAuth

        ''' <summary>
        ''' Text values intended for AuthenticationMethod. The constructor picks Sasl.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_Sasl As String = "Sasl"

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property
        Public Property SearchAttributeAuth() As CSearchAttributeAuth
            Get
                Return mySearchAttributeAuth
            End Get
            Set(ByVal Value As CSearchAttributeAuth)
                mySearchAttributeAuth = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string field starts non-Nothing, which lets Equals call .Equals on each field
            ' directly.
            myServerAddress = ""
            mySslOn = "False"
            ' 389 and 636 are the standard LDAP and LDAP-over-SSL ports. The timeout starts at
            ' "60".
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Sasl
            myTimeOut = "60"
            mySearchBase = ""
            mySearchAttribute = ""
            mySearchAttributeAuth = New CSearchAttributeAuth
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLdapServerInfo
            ' Strings are copied by reference, which is safe because they are immutable. The
            ' nested object is copied with its own Copy, so the two instances share no mutable
            ' state.
            Dim objCopy As New CLdapServerInfo
            With objCopy
                .ServerAddress = ServerAddress
                .SslOn = SslOn
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .TimeOut = TimeOut
                .SearchBase = SearchBase
                .SearchAttribute = SearchAttribute
                ' Deep copy of the nested object. Editing the copy's SearchAttributeAuth leaves
                ' this instance unchanged.
                .SearchAttributeAuth = SearchAttributeAuth.Copy()
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLdapServerInfo) As Boolean
            ' Comparison is ordinal and case-sensitive, unlike CFunctionLimit.Equals. Example:
            ' "Simple" against "simple" returns False. objInfo must not be Nothing.
            With objInfo
                If Not (ServerAddress.Equals(.ServerAddress)) Then
                    Return False
                End If
                If Not (SslOn.Equals(.SslOn)) Then
                    Return False
                End If
                If Not (PortNo.Equals(.PortNo)) Then
                    Return False
                End If
                If Not (SslPortNo.Equals(.SslPortNo)) Then
                    Return False
                End If
                If Not (AuthenticationMethod.Equals(.AuthenticationMethod)) Then
                    Return False
                End If
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
                If Not (SearchBase.Equals(.SearchBase)) Then
                    Return False
                End If
                If Not (SearchAttribute.Equals(.SearchAttribute)) Then
                    Return False
                End If
                ' Delegates to CSearchAttributeAuth.Equals, which compares Enable, User and
                ' Password.
                If Not (SearchAttributeAuth.Equals(.SearchAttributeAuth)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        '<summary>メンバをBooleanに変換します</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' CType from String to Boolean accepts "True"/"False" in any case as well as
                ' numeric text, where "0" gives False and other numbers give True. Any other text
                ' raises InvalidCastException.
                Return CType(mySslOn, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", which CType reads back.
                mySslOn = Value
            End Set
        End Property


    End Class
    ''' <summary>
    ''' Ldapユーオーコピー
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="LdapUser")> _
    Public Class CLdapUser
        ''' <summary>
        ''' Plain holder for an LDAP bind account. The password is kept and compared as plain text
        ''' like the other fields.
        ''' </summary>
        Private myUser As String
        Private myPassword As String
        Private myDomainName As String
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing, so Copy and Equals work on a fresh instance.
            myUser = ""
            myPassword = ""
            myDomainName = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLdapUser
            ' Field-by-field copy. All three values are immutable strings, so the result is
            ' independent of this instance.
            Dim objCopy As New CLdapUser
            With objCopy
                .User = User
                .Password = Password
                .DomainName = DomainName
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLdapUser) As Boolean
            ' Ordinal, case-sensitive comparison of user, password and domain. objInfo must not be
            ' Nothing.
            With objInfo
                If Not (User.Equals(.User)) Then
                    Return False
                End If
                If Not (Password.Equals(.Password)) Then
                    Return False
                End If
                If Not (DomainName.Equals(.DomainName)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Sla情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerAuthentication

        ''' <summary>
        ''' Pairs a title with a CExtensionSetting. Copy and Equals reach into the nested object
        ''' through its own methods.
        ''' </summary>
        Private myTitle As String
        Private myExtensionSetting As CExtensionSetting


        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証設定 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExtensionSetting() As CExtensionSetting
            Get
                Return myExtensionSetting
            End Get
            Set(ByVal Value As CExtensionSetting)
                myExtensionSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myTitle = ""
            ' Creates the nested setting up front so that Copy and Equals can call into it without
            ' a Nothing check.
            myExtensionSetting = New CExtensionSetting
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerAuthentication
            Dim objCopy As New CMiddleServerAuthentication
            With objCopy
                .Title = Title
                ' Uses CExtensionSetting.Copy, so the copy gets its own nested instance.
                .ExtensionSetting = ExtensionSetting.Copy()
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerAuthentication) As Boolean
            With objInfo
                If Not (Title.Equals(.Title)) Then
                    Return False
                End If
                ' Result depends on CExtensionSetting.Equals for the nested part. The title is
                ' compared case-sensitively.
                If Not (ExtensionSetting.Equals(.ExtensionSetting)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Nds情報クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="NdsInfo")> _
    Public Class CNdsInfo
        ''' <summary>
        ''' NDS tree and context, both kept as plain strings and initialized to empty.
        ''' </summary>
        Private myNdsTree As String
        Private myNdsContext As String
        ''' <summary>
        ''' NDSツリーを取得・設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal Value As String)
                myNdsTree = Value
            End Set
        End Property
        ''' <summary>
        ''' NDSコンテクストを取得・設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NdsContext() As String
            Get
                ' VB identifiers are case-insensitive, so myndsContext is the same field as
                ' myNdsContext.
                Return myndsContext
            End Get
            Set(ByVal Value As String)
                myndsContext = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myNdsTree = ""
            myNdsContext = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNdsInfo
            Dim objCopy As New CNdsInfo
            With objCopy
                ' Both strings are carried over; the copy's constructor values are replaced.
                .NdsTree = NdsTree
                .NdsContext = NdsContext
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNdsInfo) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison of tree, then context. objInfo must not be
                ' Nothing.
                If Not (NdsTree.Equals(.NdsTree)) Then
                    Return False
                End If
                If Not (NdsContext.Equals(.NdsContext)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class


    ''' <summary>
    ''' Ntlm情報クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="NtlmInfo")> _
    Public Class CNtlmInfo
        ''' <summary>
        ''' Single NTLM domain string, empty by default.
        ''' </summary>
        Private myNtlmDomain As String
        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal Value As String)
                myNtlmDomain = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myNtlmDomain = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNtlmInfo
            Dim objCopy As New CNtlmInfo
            With objCopy
                ' Only one field, so the copy is complete after this assignment.
                .NtlmDomain = NtlmDomain
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNtlmInfo) As Boolean
            With objInfo
                ' Case-sensitive match. Example: "CORP" against "corp" returns False.
                If Not (NtlmDomain.Equals(.NtlmDomain)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class


    ''' <summary>
    ''' プリントEasyAuthentication
    ''' </summary>
    <System.Xml.Serialization.XmlType("PrintEasyAuthentication")> _
    Public Class CPrintEasyAuthentication
        ''' <summary>
        ''' Enable holds On/Off text for XML, and EditFlag tracks edit state outside XML.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Edit state, starting at NotRegistered. IsError and IsEdited read it.
        ''' </summary>
        Private myEditFlag As EEditFlag
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' プリントEasyAuthentication ON/OFF稼動を取得・設定します
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Sub New()
            ' Off by default, with the edit state marked as not yet registered.
            myEnable = COMMON_OFF
            myEditFlag = EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CPrintEasyAuthentication
            Dim objCopy As New CPrintEasyAuthentication
            With objCopy
                .Enable = Enable
                ' EditFlag is copied even though Equals does not compare it, so a copy keeps the
                ' same error and edit state.
                .EditFlag = EditFlag
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <returns>比較の結果</returns>
        Public Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean
            ' Only Enable is compared. Two instances with different EditFlag values still count as
            ' equal.
            With objInfo
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' プリントEasyAuthentication ON/OFF稼動状態を確認します。
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A read replaces Nothing or "" with Off in the field, so the following Equals
                ' check cannot meet Nothing.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' Case-sensitive. "on" reads as False here, whereas CSearchAttributeAuth.IsEnable
                ' would read it as True.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグを取得・設定します。
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                ' Marked XmlIgnore, so the edit state is lost across serialization and comes back
                ' as NotRegistered from the constructor.
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' エラーかどうか
        ''' </summary>
        Public Function IsError() As Boolean
            ' Both error states count. Any other flag, including Modified, is not an error.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されたペアかどうか
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited. NotRegistered and the error states return False.
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
    End Class

    ''' <summary>
    ''' PatternList
    ''' </summary>
    <System.Xml.Serialization.XmlType("PatternList")> _
    Public Class CPatternList
        Inherits CollectionBase

#Region "プロパティ"
        Default Public Property Item(ByVal index As Integer) As CPatternSetting
            Get
                ' Reads from CollectionBase's inner list and casts to CPatternSetting. An element
                ' of another type raises InvalidCastException.
                Return DirectCast(list.Item(index), CPatternSetting)
            End Get
            Set(ByVal Value As CPatternSetting)
                list.Item(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コレクションに要素を追加します。
        ''' </summary>
        Public Function Add(ByVal value As CPatternSetting) As Integer
            ' Returns the index at which the item was placed. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return list.Add(value)
        End Function
        ''' <summary>
        ''' コレクション内の指定した項目のインデックスを返します。
        ''' </summary>
        Public Function IndexOf(ByVal value As CPatternSetting) As Integer
            ' Matching uses Object.Equals, which CPatternSetting does not override, so a separate
            ' object with equal groups gives -1.
            Return list.IndexOf(value)
        End Function
        ''' <summary>
        ''' コレクション内の指定した位置に要素を挿入します。
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPatternSetting)
            list.Insert(index, value)
        End Sub
        ''' <summary>
        ''' コレクションから特定のオブジェクトを含む最初の要素を削除します。
        ''' </summary>
        Public Sub Remove(ByVal value As CPatternSetting)
            ' Matches by Object.Equals as IndexOf does. CollectionBase raises ArgumentException
            ' when no element matches.
            list.Remove(value)
        End Sub
        ''' <summary>
        ''' コレクションに特定の値を所有しているかを判定します。
        ''' </summary>
        Public Function Contains(ByVal value As CPatternSetting) As Boolean
            ' Identity-based, like IndexOf. Use the class's Equals to compare content.
            Return list.Contains(value)
        End Function
#End Region

#Region "独自"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CPatternList
            Dim objDst As New CPatternList
            ' Copies each element through CPatternSetting.Copy, in order. An empty list yields an
            ' empty list.
            For nLp As Integer = 0 To Count - 1
                objDst.Add(Item(nLp).Copy())
            Next
            Return objDst
        End Function

        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPatternList) As Boolean
            ' Nothing is never equal, even to an empty list.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Count) Then
                ' Exit Function leaves the Boolean result at its default, so a count mismatch
                ' returns False.
                Exit Function
            End If
            For nLp As Integer = 0 To Count - 1
                ' Order-sensitive comparison that calls CPatternSetting.Equals. Example: [A,B]
                ' against [B,A] returns False at index 0.
                If Not (objInfo(nLp).Equals(Item(nLp))) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' PatternSetting
    ''' </summary>
    Public Class CPatternSetting

        ''' <summary>
        ''' Group1
        ''' </summary>
        Private myGroup1 As String
        ''' <summary>
        ''' XmlElement fixes the element name, so renaming the property will not change the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Group1")> _
        Public Property Group1() As String
            Get
                Return myGroup1
            End Get
            Set(ByVal value As String)
                myGroup1 = value
            End Set
        End Property

        ''' <summary>
        ''' Group2
        ''' </summary>
        Private myGroup2 As String
        <System.Xml.Serialization.XmlElement(ElementName:="Group2")> _
        Public Property Group2() As String
            Get
                Return myGroup2
            End Get
            Set(ByVal value As String)
                myGroup2 = value
            End Set
        End Property

        ''' <summary>
        ''' Group3
        ''' </summary>
        Private myGroup3 As String
        <System.Xml.Serialization.XmlElement(ElementName:="Group3")> _
        Public Property Group3() As String
            Get
                Return myGroup3
            End Get
            Set(ByVal value As String)
                myGroup3 = value
            End Set
        End Property

        ''' <summary>
        ''' ctor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The three groups start empty, so Equals can compare them on a fresh instance.
            myGroup1 = ""
            myGroup2 = ""
            myGroup3 = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPatternSetting
            Dim objCopy As New CPatternSetting
            With objCopy
                ' All three groups are copied; they are immutable strings.
                .Group1 = Group1
                .Group2 = Group2
                .Group3 = Group3
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPatternSetting) As Boolean
            With objInfo
                ' Compares Group1, Group2 and Group3 in order, case-sensitively. objInfo must not
                ' be Nothing.
                If Not (Group1.Equals(.Group1)) Then
                    Return False
                End If
                If Not (Group2.Equals(.Group2)) Then
                    Return False
                End If
                If Not (Group3.Equals(.Group3)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' パターン設定選択
    ''' </summary>
    Public Class CPatternSettingSelect


        ''' <summary>
        ''' Select
        ''' </summary>
        Public Const Select_Full As String = "Full"
        ''' <summary>
        ''' Allowed text for ForCopy and Scan. The constructor uses Basic for both.
        ''' </summary>
        Public Const Select_Standard As String = "Standard"
        Public Const Select_Basic As String = "Basic"
        Public Const Select_Custom1 As String = "Custom1"
        Public Const Select_Custom2 As String = "Custom2"
        Public Const Select_Custom3 As String = "Custom3"


        ''' <summary>
        ''' Copy
        ''' </summary>
        Private myCopy As String
        ''' <summary>
        ''' The property cannot be named Copy because that name belongs to the Copy function, so
        ''' XmlElement keeps the XML element named "Copy".
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Copy")> _
        Public Property ForCopy() As String
            Get
                Return myCopy
            End Get
            Set(ByVal value As String)
                myCopy = value
            End Set
        End Property

        ''' <summary>
        ''' Scan
        ''' </summary>
        Private myScan As String
        ''' <summary>
        ''' Serialized under its own name, with no attribute.
        ''' </summary>
        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal value As String)
                myScan = value
            End Set
        End Property

        ''' <summary>
        ''' ctor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both selections start at Basic.
            myCopy = Select_Basic
            myScan = Select_Basic
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPatternSettingSelect
            Dim objCopy As New CPatternSettingSelect
            With objCopy
                ' Both selections are copied; the copy's Basic defaults are replaced.
                .ForCopy = ForCopy
                .Scan = Scan
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPatternSettingSelect) As Boolean
            With objInfo
                ' Case-sensitive text match. Example: "Basic" against "basic" returns False.
                ' objInfo must not be Nothing.
                If Not (ForCopy.Equals(.ForCopy)) Then
                    Return False
                End If
                If Not (Scan.Equals(.Scan)) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds the search-attribute bind settings that CLdapServerInfo owns and copies. Enable is
    ''' On/Off text.
    ''' </summary>
    Public Class CSearchAttributeAuth

        Private myEnable As String
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Private myUser As String
        Private myPassword As String

        ''' <summary>
        ''' 稼動を取得・設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' ユーザ名を取得・設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        ''' <summary>
        ''' User Passwordを取得・設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Sub New()
            ' Off with an empty user and password, so every field is non-Nothing for Equals.
            myEnable = COMMON_OFF
            myUser = ""
            myPassword = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSearchAttributeAuth
            Dim objCopy As New CSearchAttributeAuth
            With objCopy
                ' Copies Enable, User and Password. CLdapServerInfo.Copy relies on this for its
                ' deep copy.
                .Enable = Enable
                .User = User
                .Password = Password
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison. "on" and "On" differ here even though
                ' IsEnable reads both as True.
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (User.Equals(.User)) Then
                    Return False
                End If
                If Not (Password.Equals(.Password)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' WebApplicationのSearchAttribute認証設定についてEnableであるかをboolean値で設定/取得する
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A read replaces Nothing or "" with Off in the field.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                ' Compares without regard to case by upper-casing both sides. Example: "on" gives
                ' True and "off" gives False.
                Return myEnable.ToUpper.Equals(COMMON_ON.ToUpper)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' The setter always writes the exact constants, so Equals sees canonical text
                    ' after any set.
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' 一覧データを記録するクラスです
    ''' </summary>
    ''' <remarks>一般的な一覧データです</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CSelectionData
        ''' <summary>
        ''' Generic ID/name pair for list entries, both stored as strings.
        ''' </summary>
        Private myID As String
        Private myName As String
        ''' <summary>
        ''' IDを取得・設定します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property
        ''' <summary>
        ''' 名称を取得・設定します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both fields start empty rather than Nothing, so Equals works on a fresh instance.
            myID = ""
            myName = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSelectionData
            Dim objCopy As New CSelectionData
            With objCopy
                ' Copies both strings; the copy is independent.
                .ID = ID
                .Name = Name
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSelectionData) As Boolean
            With objInfo
                ' Case-sensitive comparison of ID, then name. objInfo must not be Nothing.
                If Not (ID.Equals(.ID)) Then
                    Return False
                End If
                If Not (Name.Equals(.Name)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 一覧データを記録するクラスです
    ''' </summary>
    ''' <remarks>一般的な一覧データです</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CLinkButton
        ''' <summary>
        ''' A link entry with an ID, a name and a target-entry string.
        ''' </summary>
        Private myId As String
        Private myName As String
        Private myEntry As String

        ''' <summary>
        ''' ショートカットIDを設定または取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal Value As String)
                myId = Value
            End Set
        End Property


        ''' <summary>
        ''' ショートカット名称を設定または取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property


        ''' <summary>
        ''' 登録先情報を設定または取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All three fields start empty.
            myId = ""
            myName = ""
            myEntry = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLinkButton
            Dim objCopy As New CLinkButton
            With objCopy
                ' Copies all three strings onto a fresh instance.
                .Id = Id
                .Name = Name
                .Entry = Entry
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLinkButton) As Boolean
            With objInfo
                ' Compares Id, Name and Entry in order, case-sensitively. objInfo must not be
                ' Nothing.
                If Not (Id.Equals(.Id)) Then
                    Return False
                End If
                If Not (Name.Equals(.Name)) Then
                    Return False
                End If
                If Not (Entry.Equals(.Entry)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' LinkButtonList
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CLinkButtonList
        Inherits CollectionBase

#Region "プロパティ"
        Default Public Property Item(ByVal index As Integer) As CLinkButton
            Get
                ' Casts each stored element to CLinkButton. Any other type raises
                ' InvalidCastException.
                Return DirectCast(list.Item(index), CLinkButton)
            End Get
            Set(ByVal Value As CLinkButton)
                list.Item(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コレクションに要素を追加します。
        ''' </summary>
        Public Function Add(ByVal value As CLinkButton) As Integer
            ' Returns the new element's index. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return list.Add(value)
        End Function
        ''' <summary>
        ''' コレクション内の指定した項目のインデックスを返します。
        ''' </summary>
        Public Function IndexOf(ByVal value As CLinkButton) As Integer
            ' Identity-based lookup, because CLinkButton does not override Object.Equals.
            Return list.IndexOf(value)
        End Function
        ''' <summary>
        ''' コレクション内の指定した位置に要素を挿入します。
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLinkButton)
            list.Insert(index, value)
        End Sub
        ''' <summary>
        ''' コレクションから特定のオブジェクトを含む最初の要素を削除します。
        ''' </summary>
        Public Sub Remove(ByVal value As CLinkButton)
            ' Removes by identity. CollectionBase raises ArgumentException when the element is
            ' absent.
            list.Remove(value)
        End Sub
        ''' <summary>
        ''' コレクションに特定の値を所有しているかを判定します。
        ''' </summary>
        Public Function Contains(ByVal value As CLinkButton) As Boolean
            Return list.Contains(value)
        End Function
#End Region

#Region "独自"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CLinkButtonList
            Dim objDst As New CLinkButtonList
            For nLp As Integer = 0 To Count - 1
                ' Element-wise copy through CLinkButton.Copy, keeping the order.
                objDst.Add(Item(nLp).Copy())
            Next
            Return objDst
        End Function

        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLinkButtonList) As Boolean
            ' Nothing is never equal, even to an empty list.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Count) Then
                ' Unlike CPatternList, this returns False explicitly on a count mismatch. The
                ' outcome is the same.
                Return False
            End If
            For nLp As Integer = 0 To Count - 1
                ' Order-sensitive comparison through CLinkButton.Equals. Example: a list with one
                ' element whose Name differs returns False.
                If Not (objInfo(nLp).Equals(Item(nLp))) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class


    ''' <summary>
    ''' NumericControlを記録するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CNumericControl

        ''' <summary>
        ''' The value, display type, minimum and maximum are all strings. No numeric parsing or
        ''' range check happens here.
        ''' </summary>
        Private myValue As String
        Private myDisplayType As String
        Private myMin As String
        Private myMax As String

        ''' <summary>
        ''' Value 値
        ''' </summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
        ''' <summary>
        ''' DisplayType 表示タイプ
        ''' </summary>
        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal Value As String)
                myDisplayType = Value
            End Set
        End Property
        ''' <summary>
        ''' Min 最小値
        ''' </summary>
        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal Value As String)
                myMin = Value
            End Set
        End Property
        ''' <summary>
        ''' Max 最大値
        ''' </summary>
        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal Value As String)
                myMax = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All four fields start empty, so an unset control compares equal to another unset
            ' one.
            myValue = ""
            myDisplayType = ""
            myMin = ""
            myMax = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CNumericControl
            Dim objCopy As New CNumericControl
            With objCopy
                ' Copies all four strings onto a fresh instance.
                .Value = Value
                .DisplayType = DisplayType
                .Min = Min
                .Max = Max
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 内容の比較を行う
        ''' </summary>
        ''' <returns>等価であればTRUE</returns>
        Public Function Equals(ByVal objInfo As CNumericControl) As Boolean
            With objInfo
                ' Text comparison only. Example: a Value of "05" against "5" returns False
                ' although the numbers are equal. objInfo must not be Nothing.
                If Not (Value.Equals(.Value)) Then
                    Return False
                End If
                If Not (DisplayType.Equals(.DisplayType)) Then
                    Return False
                End If
                If Not (Min.Equals(.Min)) Then
                    Return False
                End If
                If Not (Max.Equals(.Max)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
