' Keeps network admin-setting parameters as string-valued data objects that XmlSerializer can
' write and read back: DNS servers, a DPWS switch with its proxy list, EAP-TTLS credentials,
' algorithm on/off tables, IP filtering address ranges and an FTP proxy. Each class follows one
' pattern: private String fields with defaults, pass-through properties, a Copy that builds a new
' instance field by field, and a typed Equals overload that compares fields in a fixed order and
' stops at the first difference. Switches are stored as the text "On" or "Off" so they serialize
' as plain strings, while XmlIgnore'd Boolean Is* properties convert them for calling code. The
' two CollectionBase-derived lists give typed item access, and they deep-copy and compare element
' by element through the item classes' own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>DNS設定</summary>
    ''' <remarks></remarks>
    Public Class CDnsServer
        ''' <summary>
        ''' The fields start as empty strings rather than Nothing, and Equals depends on that
        ''' because it calls .Equals on each field of Me. A property setter given Nothing would make
        ''' that call throw NullReferenceException.
        ''' </summary>
        Dim myIndex As String = ""          'Index        
        Dim myPriority As String = ""          'Priority
        Dim myIpAddress As String = ""          'IpAddress

        '*** メンバープロパティ ***
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Priority() As String
            Get
                Return myPriority
            End Get
            Set(ByVal value As String)
                myPriority = value
            End Set
        End Property

        Public Property IpAddress() As String
            Get
                Return myIpAddress
            End Get
            Set(ByVal value As String)
                myIpAddress = value
            End Set
        End Property


        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDnsServer
            ' Strings are immutable, so copying them through the properties gives the new instance
            ' fully independent state. The result Equals this instance until either one is
            ' changed.
            Dim objInfo As New CDnsServer
            With objInfo
                .Index = Me.Index
                .Priority = Me.Priority
                .IpAddress = Me.IpAddress
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDnsServer) As Boolean
            ' The argument must not be Nothing, because With reads its members directly and there
            ' is no Nothing check here, unlike in CDNSServerList.Equals. Each field is compared
            ' with String.Equals, which is ordinal and case-sensitive, so "1" and "01" count as
            ' different. The order is Index, Priority, IpAddress, and the method returns False at
            ' the first mismatch.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Priority.Equals(.Priority) = False Then
                    Return False
                End If
                If Me.IpAddress.Equals(.IpAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' XmlType gives this collection the XML type name ServerList. CollectionBase supplies Count,
    ''' Clear and RemoveAt, plus the List wrapper that every member below goes through. Its default
    ''' validation rejects Nothing, so each stored element is a real instance.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("ServerList")> _
    Public Class CDNSServerList
        Inherits CollectionBase

        ''' <summary>
        ''' [VB.BUG]VB.NET側で親クラスのIndexerを隠蔽＆型を置き換え
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElementAttribute("Server")> _
        Default Public Shadows Property Item(ByVal index As Integer) As CDnsServer
            Get
                ' The index is zero-based, and an index outside 0 to Count-1 makes the underlying
                ' list throw ArgumentOutOfRangeException. XmlSerializer takes a collection's
                ' element type from this Integer indexer, so the typed return value matters for
                ' deserialization as well as for callers.
                Return CType(List.Item(index), CDnsServer)
            End Get
            Set(ByVal value As CDnsServer)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CDnsServer) As Integer
            ' Appends at the end and returns the zero-based position of the new item. For example,
            ' adding to a list of two servers returns 2. Add(Nothing) is refused by CollectionBase
            ' validation with ArgumentNullException.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CDnsServer) As Integer
            ' Matching here, and in Contains and Remove, goes through Object.Equals(Object). The
            ' typed Equals overload in CDnsServer does not override that method, so only the same
            ' instance is found and a Copy with identical fields is not. Returns -1 when the
            ' instance is absent.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDnsServer)
            ' index may equal Count, which appends. A negative index or one above Count throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDnsServer)
            ' Removes by reference, as IndexOf matches. CollectionBase throws ArgumentException
            ' when the instance is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDnsServer) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDNSServerList
            ' Each element is duplicated through CDnsServer.Copy, so the two lists share no item
            ' objects and later edits to one never show in the other. An empty list gives an empty
            ' copy.
            Dim objInfo As New CDNSServerList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDNSServerList) As Boolean
            ' Nothing never equals a list, even an empty one.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different length fail here before any element is read.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' The comparison depends on order: [A, B] compared with [B, A] fails at index 0 even
            ' though both hold the same servers. The call is made on the argument's element, so
            ' that element's typed Equals compares the fields.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

    ''' <summary>
    ''' XmlType names this DpwsExtensionSetting. The switch defaults to "Off" and the list to a new
    ''' empty CProxySettingList, so a fresh instance can be copied and compared without further
    ''' setup.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("DpwsExtensionSetting")> _
    Public Class CDpwsExtensionSetting
        Dim myEnable As String = FUNC_STATUS_OFF          'Enable
        Dim myProxySettingList As New CProxySettingList

        ''' <summary>
        ''' These two strings are the only values the IsEnable setter writes. The Enable setter
        ''' accepts any text, and IsEnable reads anything other than an exact "On" as off.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        '*** メンバープロパティ ***
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property ProxySettingList() As CProxySettingList
            Get
                Return myProxySettingList
            End Get
            Set(ByVal value As CProxySettingList)
                myProxySettingList = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDpwsExtensionSetting
            Dim objInfo As New CDpwsExtensionSetting
            With objInfo
                .Enable = Me.Enable
                ' The proxy list is copied through CProxySettingList.Copy rather than assigned, so
                ' the copy does not hold the same list object as this instance. ProxySettingList
                ' must not be Nothing at this point.
                .ProxySettingList = Me.ProxySettingList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDpwsExtensionSetting) As Boolean
            ' Both the argument and Me.Enable must be non-Nothing, because both are dereferenced
            ' directly.
            With objInfo
                ' This is an exact text comparison, so "Off" against "" counts as different even
                ' though IsEnable reads both as off.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                ' When the setting is off, the proxy lists are not compared, so two disabled
                ' settings with different proxies are equal. Reading IsEnable here also rewrites
                ' an empty Enable on Me to "Off". After that, Me no longer matches an object that
                ' still holds "".
                If Me.IsEnable Then
                    If Me.ProxySettingList.Equals(.ProxySettingList) = False Then
                        Return False
                    End If
                End If
            End With
            Return True
        End Function

#Region "有効／無効 変換"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the Enable string is
        ''' serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myEnable) = True Then
                    myEnable = FUNC_STATUS_OFF
                End If
                ' Only the exact, case-sensitive "On" gives True. "ON", "on", "1" or any other
                ' text reads as False.
                If myEnable.Equals(FUNC_STATUS_ON) Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myEnable = FUNC_STATUS_ON
                Else
                    'OFF
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class

    ''' <summary>EAP-TTLS設定情報</summary>
    Public Class CEapTtls
        ''' <summary>
        ''' Both fields start empty. The setter accepts any string, and nothing in this class checks
        ''' Protocol against the PROTOCOL_* constants below.
        ''' </summary>
        Dim myUserID As String = ""          'User ID
        Dim myProtocol As String = ""          'Protocol

        Public Const PROTOCOL_PAP As String = "Pap"
        Public Const PROTOCOL_MSCHAP As String = "Mschap"
        Public Const PROTOCOL_MSCHAPV2 As String = "Mschapv2"

        '*** メンバープロパティ ***
        Public Property UserID() As String
            Get
                Return myUserID
            End Get
            Set(ByVal value As String)
                myUserID = value
            End Set
        End Property

        Public Property Protocol() As String
            Get
                Return myProtocol
            End Get
            Set(ByVal value As String)
                myProtocol = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEapTtls
            ' Both strings are carried over, so the copy Equals the original.
            Dim objInfo As New CEapTtls
            With objInfo
                .UserID = Me.UserID
                .Protocol = Me.Protocol
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEapTtls) As Boolean
            ' The argument and both fields must be non-Nothing. UserID and Protocol are compared
            ' case-sensitively, so "Pap" and "PAP" differ.
            With objInfo
                If Me.UserID.Equals(.UserID) = False Then
                    Return False
                End If
                If Me.Protocol.Equals(.Protocol) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class

    ''' <summary>
    ''' XmlType names this EncryptionAlgorithmInfo. It holds three on/off switches and one key-size
    ''' field, all strings starting as "Off".
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("EncryptionAlgorithmInfo")> _
    Public Class CEncryptionAlgorithmInfo

        Dim myDesCbc As String = COMMON_OFF
        Dim myDes3Cbc As String = COMMON_OFF
        Dim myAesCbc As String = COMMON_OFF
        ''' <summary>
        ''' The key-size field also defaults to COMMON_OFF, so a new instance's AesCbcKey is "Off"
        ''' rather than any AesCbcKey_* value. It has no Boolean Is* view and is copied and compared
        ''' as plain text.
        ''' </summary>
        Dim myAesCbcKey As String = COMMON_OFF

        ''' <summary>
        ''' These are public so callers can write the string properties directly. The key constants
        ''' include combined choices such as "128_192" and "All", which are stored as that literal
        ''' text.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const AesCbcKey_128 As String = "128"
        Public Const AesCbcKey_192 As String = "192"
        Public Const AesCbcKey_256 As String = "256"
        Public Const AesCbcKey_128_192 As String = "128_192"
        Public Const AesCbcKey_192_256 As String = "192_256"
        Public Const AesCbcKey_All As String = "All"

        '*** メンバープロパティ ***
        Public Property DesCbc() As String
            Get
                Return myDesCbc
            End Get
            Set(ByVal value As String)
                myDesCbc = value
            End Set
        End Property

        Public Property Des3Cbc() As String
            Get
                Return myDes3Cbc
            End Get
            Set(ByVal value As String)
                myDes3Cbc = value
            End Set
        End Property

        Public Property AesCbc() As String
            Get
                Return myAesCbc
            End Get
            Set(ByVal value As String)
                myAesCbc = value
            End Set
        End Property

        Public Property AesCbcKey() As String
            Get
                Return myAesCbcKey
            End Get
            Set(ByVal value As String)
                myAesCbcKey = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEncryptionAlgorithmInfo
            ' All four fields, the key size included, go to the new instance.
            Dim objInfo As New CEncryptionAlgorithmInfo
            With objInfo
                .DesCbc = Me.DesCbc
                .Des3Cbc = Me.Des3Cbc
                .AesCbc = Me.AesCbc
                .AesCbcKey = Me.AesCbcKey
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEncryptionAlgorithmInfo) As Boolean
            ' All four strings are compared even when AesCbc is off. For example, AesCbc "Off"
            ' with AesCbcKey "128" differs from AesCbc "Off" with AesCbcKey "256", unlike the DPWS
            ' setting, which skips its list when disabled.
            With objInfo
                If Me.DesCbc.Equals(.DesCbc) = False Then
                    Return False
                End If
                If Me.Des3Cbc.Equals(.Des3Cbc) = False Then
                    Return False
                End If
                If Me.AesCbc.Equals(.AesCbc) = False Then
                    Return False
                End If
                If Me.AesCbcKey.Equals(.AesCbcKey) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


#Region "有効／無効 変換"
        ''' <summary>
        ''' Each Is* property here is an XmlIgnore'd Boolean view over one string field. Reading it
        ''' replaces Nothing or "" in that field with "Off" before testing for "On", and setting it
        ''' writes exactly "On" or "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsDesCbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myDesCbc) = True Then
                    myDesCbc = COMMON_OFF
                End If
                ' The VB = operator is used here, where IsEnable uses String.Equals. Under the
                ' default binary Option Compare the test is case-sensitive, so only "On" gives
                ' True.
                If myDesCbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myDesCbc = COMMON_ON
                Else
                    'OFF
                    myDesCbc = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsDesCbc, applied to the Des3Cbc field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsDes3Cbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myDes3Cbc) = True Then
                    myDes3Cbc = COMMON_OFF
                End If
                If myDes3Cbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myDes3Cbc = COMMON_ON
                Else
                    'OFF
                    myDes3Cbc = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same conversion, applied to AesCbc. AesCbcKey is left alone, whatever the switch
        ''' becomes.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesCbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesCbc) = True Then
                    myAesCbc = COMMON_OFF
                End If
                If myAesCbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myAesCbc = COMMON_ON
                Else
                    'OFF
                    myAesCbc = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' XmlType names this EspAuthAlgorithmInfo. It holds six string fields, all "Off" at start:
    ''' five switches, each with an Is* Boolean view below, and Sha2Key, a key-size selector without
    ''' one.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("EspAuthAlgorithmInfo")> _
    Public Class CEspAuthAlgorithmInfo
        Dim myMd5 As String = COMMON_OFF
        Dim mySha1 As String = COMMON_OFF
        Dim mySha2 As String = COMMON_OFF
        ''' <summary>
        ''' Sha2Key defaults to "Off" like the switches, not to any Sha2Key_* value. A key-size
        ''' choice has to be written explicitly through the property.
        ''' </summary>
        Dim mySha2Key As String = COMMON_OFF
        Dim myAesXcbc As String = COMMON_OFF
        Dim myEspAuthAlgorithmXcbc As String = COMMON_OFF

        ''' <summary>
        ''' The Sha2Key_* values include ranges such as "256_384" and "All", which are kept as
        ''' literal text. Nothing in this class checks that Sha2Key holds one of them.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const Sha2Key_256 As String = "256"
        Public Const Sha2Key_384 As String = "384"
        Public Const Sha2Key_512 As String = "512"
        Public Const Sha2Key_256_384 As String = "256_384"
        Public Const Sha2Key_384_512 As String = "384_512"
        Public Const Sha2Key_All As String = "All"

        '*** メンバープロパティ ***
        Public Property Md5() As String
            Get
                Return myMd5
            End Get
            Set(ByVal value As String)
                myMd5 = value
            End Set
        End Property

        Public Property Sha1() As String
            Get
                Return mySha1
            End Get
            Set(ByVal value As String)
                mySha1 = value
            End Set
        End Property

        Public Property Sha2() As String
            Get
                Return mySha2
            End Get
            Set(ByVal value As String)
                mySha2 = value
            End Set
        End Property
        Public Property Sha2Key() As String
            Get
                Return mySha2Key
            End Get
            Set(ByVal value As String)
                mySha2Key = value
            End Set
        End Property

        Public Property AesXcbc() As String
            Get
                Return myAesXcbc
            End Get
            Set(ByVal value As String)
                myAesXcbc = value
            End Set
        End Property
        Public Property EspAuthAlgorithmXcbc() As String
            Get
                Return myEspAuthAlgorithmXcbc
            End Get
            Set(ByVal value As String)
                myEspAuthAlgorithmXcbc = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEspAuthAlgorithmInfo
            ' Every one of the six fields is copied. A field added later must also be added here
            ' and in Equals, or copies and comparisons will not include it.
            Dim objInfo As New CEspAuthAlgorithmInfo
            With objInfo
                .Md5 = Me.Md5
                .Sha1 = Me.Sha1
                .Sha2 = Me.Sha2
                .Sha2Key = Me.Sha2Key
                .AesXcbc = Me.AesXcbc
                .EspAuthAlgorithmXcbc = Me.EspAuthAlgorithmXcbc
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEspAuthAlgorithmInfo) As Boolean
            ' Six checks in declaration order, returning False at the first difference. Sha2Key is
            ' compared even when Sha2 is off, and the argument and every field must be
            ' non-Nothing.
            With objInfo
                If Me.Md5.Equals(.Md5) = False Then
                    Return False
                End If
                If Me.Sha1.Equals(.Sha1) = False Then
                    Return False
                End If
                If Me.Sha2.Equals(.Sha2) = False Then
                    Return False
                End If
                If Me.Sha2Key.Equals(.Sha2Key) = False Then
                    Return False
                End If
                If Me.AesXcbc.Equals(.AesXcbc) = False Then
                    Return False
                End If
                If Me.EspAuthAlgorithmXcbc.Equals(.EspAuthAlgorithmXcbc) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "有効／無効 変換"
        ''' <summary>
        ''' Reading the getter also normalizes myMd5: Nothing or "" is stored back as "Off", so the
        ''' Md5 property reports "Off" afterwards.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsMd5() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myMd5) = True Then
                    myMd5 = COMMON_OFF
                End If
                If myMd5 = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myMd5 = COMMON_ON
                Else
                    'OFF
                    myMd5 = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsMd5, for Sha1.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsSha1() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(mySha1) = True Then
                    mySha1 = COMMON_OFF
                End If
                If mySha1 = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    mySha1 = COMMON_ON
                Else
                    'OFF
                    mySha1 = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Covers only the Sha2 switch. Sha2Key keeps its own text whatever this is set to.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsSha2() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(mySha2) = True Then
                    mySha2 = COMMON_OFF
                End If
                If mySha2 = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    mySha2 = COMMON_ON
                Else
                    'OFF
                    mySha2 = COMMON_OFF
                End If
            End Set
        End Property
     

        ''' <summary>
        ''' Same conversion, for AesXcbc.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesXcbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesXcbc) = True Then
                    myAesXcbc = COMMON_OFF
                End If
                If myAesXcbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myAesXcbc = COMMON_ON
                Else
                    'OFF
                    myAesXcbc = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same conversion, for EspAuthAlgorithmXcbc, the last of the five switches with a Boolean
        ''' view.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsEspAuthAlgorithmXcbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myEspAuthAlgorithmXcbc) = True Then
                    myEspAuthAlgorithmXcbc = COMMON_OFF
                End If
                If myEspAuthAlgorithmXcbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myEspAuthAlgorithmXcbc = COMMON_ON
                Else
                    'OFF
                    myEspAuthAlgorithmXcbc = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' XmlType names this EspEncryptionAlgorithmInfo. It holds thirteen string fields, all starting
    ''' as "Off": eight switches, each with an Is* view below, and five key-size fields for AesCbc,
    ''' AesCtr, AesGcm, AesGcm64 and AesGmac.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("EspEncryptionAlgorithmInfo")> _
    Public Class CEspEncryptionAlgorithmInfo
        Dim myDesCbc As String = COMMON_OFF
        Dim myDes3Cbc As String = COMMON_OFF
        Dim myAesCbc As String = COMMON_OFF
        Dim myAesCbcKey As String = COMMON_OFF
        Dim myAesCtr As String = COMMON_OFF
        Dim myAesCtrKey As String = COMMON_OFF
        Dim myAesGcm As String = COMMON_OFF
        Dim myAesGcmKey As String = COMMON_OFF
        Dim myAesGcm64 As String = COMMON_OFF
        Dim myAesGcm64Key As String = COMMON_OFF
        Dim myAesGmac As String = COMMON_OFF
        Dim myAesGmacKey As String = COMMON_OFF
        Dim myAesNull As String = COMMON_OFF

        ''' <summary>
        ''' A single COMMONKey_* set covers all five key fields, so AesCtrKey, AesGcmKey and the
        ''' others use the same textual choices as AesCbcKey. The setters accept any string, so none
        ''' of them is enforced.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const COMMONKey_128 As String = "128"
        Public Const COMMONKey_192 As String = "192"
        Public Const COMMONKey_256 As String = "256"
        Public Const COMMONKey_128_192 As String = "128_192"
        Public Const COMMONKey_192_256 As String = "192_256"
        Public Const COMMONKey_All As String = "All"

        '*** メンバープロパティ ***
        Public Property DesCbc() As String
            Get
                Return myDesCbc
            End Get
            Set(ByVal value As String)
                myDesCbc = value
            End Set
        End Property

        Public Property Des3Cbc() As String
            Get
                Return myDes3Cbc
            End Get
            Set(ByVal value As String)
                myDes3Cbc = value
            End Set
        End Property

        Public Property AesCbc() As String
            Get
                Return myAesCbc
            End Get
            Set(ByVal value As String)
                myAesCbc = value
            End Set
        End Property

        Public Property AesCbcKey() As String
            Get
                Return myAesCbcKey
            End Get
            Set(ByVal value As String)
                myAesCbcKey = value
            End Set
        End Property

        Public Property AesCtr() As String
            Get
                Return myAesCtr
            End Get
            Set(ByVal value As String)
                myAesCtr = value
            End Set
        End Property
        Public Property AesCtrKey() As String
            Get
                Return myAesCtrKey
            End Get
            Set(ByVal value As String)
                myAesCtrKey = value
            End Set
        End Property
         Public Property AesGcm() As String
            Get
                Return myAesGcm
            End Get
            Set(ByVal value As String)
                myAesGcm = value
            End Set
        End Property
        Public Property AesGcmKey() As String
            Get
                Return myAesGcmKey
            End Get
            Set(ByVal value As String)
                myAesGcmKey = value
            End Set
        End Property
         Public Property AesGcm64() As String
            Get
                Return myAesGcm64
            End Get
            Set(ByVal value As String)
                myAesGcm64 = value
            End Set
        End Property
        Public Property AesGcm64Key() As String
            Get
                Return myAesGcm64Key
            End Get
            Set(ByVal value As String)
                myAesGcm64Key = value
            End Set
        End Property
        Public Property AesGmac() As String
            Get
                Return myAesGmac
            End Get
            Set(ByVal value As String)
                myAesGmac = value
            End Set
        End Property
        Public Property AesGmacKey() As String
            Get
                Return myAesGmacKey
            End Get
            Set(ByVal value As String)
                myAesGmacKey = value
            End Set
        End Property
        Public Property AesNull() As String
            Get
                Return myAesNull
            End Get
            Set(ByVal value As String)
                myAesNull = value
            End Set
        End Property


        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEspEncryptionAlgorithmInfo
            ' All thirteen fields are copied. When a field is added, it must also go here, into
            ' Equals and, for a switch, into a matching Is* property, or copies and comparisons
            ' will silently leave it out.
            Dim objInfo As New CEspEncryptionAlgorithmInfo
            With objInfo
                .DesCbc = Me.DesCbc
                .Des3Cbc = Me.Des3Cbc
                .AesCbc = Me.AesCbc
                .AesCbcKey = Me.AesCbcKey
                .AesCtr = Me.AesCtr
                .AesCtrKey = Me.AesCtrKey
                .AesGcm = Me.AesGcm
                .AesGcmKey = Me.AesGcmKey
                .AesGcm64 = Me.AesGcm64
                .AesGcm64Key = Me.AesGcm64Key
                .AesGmac = Me.AesGmac
                .AesGmacKey = Me.AesGmacKey
                .AesNull = Me.AesNull
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEspEncryptionAlgorithmInfo) As Boolean
            ' Fields are compared in declaration order, and the method stops at the first
            ' difference. Key sizes count even when their switch is off, and the argument and all
            ' thirteen fields must be non-Nothing.
            With objInfo
                If Me.DesCbc.Equals(.DesCbc) = False Then
                    Return False
                End If
                If Me.Des3Cbc.Equals(.Des3Cbc) = False Then
                    Return False
                End If
                If Me.AesCbc.Equals(.AesCbc) = False Then
                    Return False
                End If
                If Me.AesCbcKey.Equals(.AesCbcKey) = False Then
                    Return False
                End If
                If Me.AesCtr.Equals(.AesCtr) = False Then
                    Return False
                End If
                If Me.AesCtrKey.Equals(.AesCtrKey) = False Then
                    Return False
                End If
                If Me.AesGcm.Equals(.AesGcm) = False Then
                    Return False
                End If
                If Me.AesGcmKey.Equals(.AesGcmKey) = False Then
                    Return False
                End If
                If Me.AesGcm64.Equals(.AesGcm64) = False Then
                    Return False
                End If
                If Me.AesGcm64Key.Equals(.AesGcm64Key) = False Then
                    Return False
                End If
                If Me.AesGmac.Equals(.AesGmac) = False Then
                    Return False
                End If
                If Me.AesGmacKey.Equals(.AesGmacKey) = False Then
                    Return False
                End If
                If Me.AesNull.Equals(.AesNull) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "有効／無効 変換"
        ''' <summary>
        ''' Same Boolean view as in CEncryptionAlgorithmInfo. Reading it turns a Nothing or empty
        ''' myDesCbc into "Off", and only an exact "On" reads as True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsDesCbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myDesCbc) = True Then
                    myDesCbc = COMMON_OFF
                End If
                If myDesCbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myDesCbc = COMMON_ON
                Else
                    'OFF
                    myDesCbc = COMMON_OFF
                End If
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsDes3Cbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myDes3Cbc) = True Then
                    myDes3Cbc = COMMON_OFF
                End If
                If myDes3Cbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myDes3Cbc = COMMON_ON
                Else
                    'OFF
                    myDes3Cbc = COMMON_OFF
                End If
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesCbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesCbc) = True Then
                    myAesCbc = COMMON_OFF
                End If
                If myAesCbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myAesCbc = COMMON_ON
                Else
                    'OFF
                    myAesCbc = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same conversion, for AesCtr. AesCtrKey is not touched.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesCtr() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesCtr) = True Then
                    myAesCtr = COMMON_OFF
                End If
                If myAesCtr = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myAesCtr = COMMON_ON
                Else
                    'OFF
                    myAesCtr = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same conversion, for AesGcm. AesGcmKey is independent of it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesGcm() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesGcm) = True Then
                    myAesGcm = COMMON_OFF
                End If
                If myAesGcm = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myAesGcm = COMMON_ON
                Else
                    'OFF
                    myAesGcm = COMMON_OFF
                End If
            End Set
        End Property
         ''' <summary>
         ''' Same conversion, for AesGcm64.
         ''' </summary>
         <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesGcm64() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesGcm64) = True Then
                    myAesGcm64 = COMMON_OFF
                End If
                If myAesGcm64 = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myAesGcm64 = COMMON_ON
                Else
                    'OFF
                    myAesGcm64 = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' AesNull has no key-size field, so this switch is its only setting.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAesNull() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesNull) = True Then
                    myAesNull = COMMON_OFF
                End If
                If myAesNull = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myAesNull = COMMON_ON
                Else
                    'OFF
                    myAesNull = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same conversion, for AesGmac. AesGmacKey is left as it is.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAesGmac() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesGmac) = True Then
                    myAesGmac = COMMON_OFF
                End If
                If myAesGmac = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    'ON
                    myAesGmac = COMMON_ON
                Else
                    'OFF
                    myAesGmac = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' XmlType names this AddressRange. Index, StartAddress and EndAddress are free-form strings,
    ''' and nothing here parses them or checks that the start is not above the end.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("AddressRange")> _
    Public Class CFilteringAddressRange

        Dim myIndex As String = ""
        Dim myStartAddress As String = ""
        Dim myEndAddress As String = ""
        ''' <summary>
        ''' Only ClearRange uses this value. New instances start with empty strings instead.
        ''' </summary>
        Private Const INITIAL_RANGE As String = "0.0.0.0"

        '*** メンバープロパティ ***
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        '開始アドレス
        Public Property StartAddress() As String
            Get
                Return myStartAddress
            End Get
            Set(ByVal value As String)
                myStartAddress = value
            End Set
        End Property

        '終了アドレス
        Public Property EndAddress() As String
            Get
                Return myEndAddress
            End Get
            Set(ByVal value As String)
                myEndAddress = value
            End Set
        End Property
       
        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFilteringAddressRange
            ' The copy keeps the same Index, so it compares equal to its source until either one
            ' is edited.
            Dim objInfo As New CFilteringAddressRange
            With objInfo
                .Index = Me.Index
                .StartAddress = Me.StartAddress
                .EndAddress = Me.EndAddress
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFilteringAddressRange) As Boolean
            ' Index is part of equality, so two entries covering the same addresses under
            ' different Index values are unequal. The argument and every field must be
            ' non-Nothing.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.StartAddress.Equals(.StartAddress) = False Then
                    Return False
                End If
                If Me.EndAddress.Equals(.EndAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>内容の初期化</summary>
        ''' <remarks></remarks>
        Public Sub ClearRange()
            myStartAddress = INITIAL_RANGE
            myEndAddress = INITIAL_RANGE
        End Sub
    End Class

    ''' <summary>
    ''' XmlType names this AddressRangeList. It is the same typed CollectionBase wrapper as
    ''' CDNSServerList, here for CFilteringAddressRange. Its indexer carries no XmlElement
    ''' attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("AddressRangeList")> _
    Public Class CFilteringAddressRangeList
        Inherits CollectionBase


        ''' <summary>IP アドレス フィルタリング設定の属性をリストで持つ</summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Shadows Property Item(ByVal index As Integer) As CFilteringAddressRange
            Get
                ' The index is zero-based, and an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException. The typed return is also where XmlSerializer learns
                ' the element type.
                Return CType(List.Item(index), CFilteringAddressRange)
            End Get
            Set(ByVal value As CFilteringAddressRange)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CFilteringAddressRange) As Integer
            ' Returns the zero-based position of the appended range. Nothing is rejected with
            ' ArgumentNullException by CollectionBase validation.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CFilteringAddressRange) As Integer
            ' Matching uses Object.Equals(Object), which the typed Equals overload does not
            ' override, so only the same instance is found. A range with identical fields returns
            ' -1.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFilteringAddressRange)
            ' index may range from 0 up to Count, where Count appends.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFilteringAddressRange)
            ' Removes by reference. An instance not in the list makes CollectionBase throw
            ' ArgumentException.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFilteringAddressRange) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFilteringAddressRangeList
            ' A deep copy: every range is duplicated through its own Copy, so changing a range in
            ' one list does not change the other.
            Dim objInfo As New CFilteringAddressRangeList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFilteringAddressRangeList) As Boolean
            ' Nothing compares unequal even to an empty list.
            If objInfo Is Nothing Then
                Return False
            End If
            ' A length mismatch returns before any element is examined.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Elements are paired by position, so the same ranges in a different order are
            ' unequal. For example, [r1, r2] against [r2, r1] fails at index 0.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

    ''' <summary>
    ''' XmlType names this Proxy. Both fields are strings that start empty, so the port is kept as
    ''' text and is not parsed.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("Proxy")> _
    Public Class CFtpClientProxy

        Dim myServerAddress As String = ""
        Dim myPortNo As String = ""

        '*** メンバープロパティ ***
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFtpClientProxy
            ' Both fields are carried over, so the copy Equals its source.
            Dim objInfo As New CFtpClientProxy
            With objInfo
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFtpClientProxy) As Boolean
            ' The argument and both fields must be non-Nothing. The comparison is on text, so
            ' PortNo "21" and "021" count as different even though they name the same number.
            With objInfo
                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
