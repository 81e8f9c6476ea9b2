' Holds the on/off choice for each ESP encryption algorithm, plus a key-length text for five of
' them, in a form XmlSerializer can read and write. Each value lives in one private string field.
' The String properties are what gets serialized, and the XmlIgnore Is... properties give code a
' Boolean view of the eight on/off fields, so the XML carries each value only once. The five
' ...Key fields have only a String property. The Boolean setters store only COMMON_ON or
' COMMON_OFF, while the String setters accept any text. Copy and Equals both walk all thirteen
' String properties in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' The XML type name is fixed as EspEncryptionAlgorithmInfo, independent of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("EspEncryptionAlgorithmInfo")> _
    Public Class CEspEncryptionAlgorithmInfo
        ''' <summary>
        ''' Every field, the ...Key fields included, starts as COMMON_OFF. So a new object, or one
        ''' deserialized from XML that is missing an element, reports that algorithm as off rather
        ''' than holding Nothing.
        ''' </summary>
        Dim myDesCbc As String = COMMON_OFF
        Dim myDes3Cbc As String = COMMON_OFF
        Dim myAesCbc As String = COMMON_OFF
        ''' <summary>
        ''' Each ...Key field pairs by name with the flag above it and defaults to "Off", which is
        ''' none of the COMMONKey_ texts. No code here ties a key to its flag or checks the key's
        ''' value.
        ''' </summary>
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

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' These are texts meant for the ...Key properties: single lengths, joined pairs such as
        ''' COMMONKey_128_192, or COMMONKey_All. This class neither assigns nor checks them.
        ''' </summary>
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
                ' As with every String setter here, the value is stored as given, so Nothing, ""
                ' or any text other than COMMON_ON later reads as off through IsDesCbc.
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
                ' The key text is stored without a check. There is no Boolean property for it, so
                ' code reads it only as a string.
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
            ' Fills a new instance through all thirteen String properties, replacing its
            ' COMMON_OFF defaults. A property added to the class must be added here and in Equals
            ' too, or copies and comparisons will pass over it.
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
            ' String.Equals compares ordinally and case-sensitively, and the first differing
            ' property returns False. So "" and "Off" differ here even though the Is... getters
            ' read both as false. objInfo and each String property of this object must not be
            ' Nothing, or a NullReferenceException is thrown; a Nothing on objInfo's side only
            ' yields False. Because this is Overloads, not Overrides, Object.Equals on this class
            ' still compares references.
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
        ''' XmlIgnore keeps this Boolean out of the XML; only the DesCbc string is serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsDesCbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myDesCbc) = True Then
                    ' When the field is Nothing or empty, the getter stores COMMON_OFF before
                    ' comparing. So reading IsDesCbc changes DesCbc from "" to "Off", and a later
                    ' Equals against an object still holding "" returns False.
                    myDesCbc = COMMON_OFF
                End If
                ' Only a value equal to COMMON_ON reads as true; "Off", "128" or any other text
                ' reads as false.
                If myDesCbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                ' Only the two constants are ever stored, so after this setter DesCbc is exactly
                ' "On" or "Off".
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
                    ' This has the same write-back on Nothing or empty as IsDesCbc.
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
                    ' This has the same rules as IsDesCbc. AesCbcKey is neither read nor changed
                    ' here.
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesCtr() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesCtr) = True Then
                    ' This has the same rules as IsDesCbc. AesCtrKey is left as it is.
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesGcm() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesGcm) = True Then
                    ' This has the same rules as IsDesCbc. AesGcmKey is left as it is.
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
         <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsAesGcm64() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesGcm64) = True Then
                    ' This has the same rules as IsDesCbc, on myAesGcm64, which is separate from
                    ' myAesGcm.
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAesNull() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesNull) = True Then
                    ' IsAesNull follows the same write-back rule; its field has no key-length
                    ' partner.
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

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAesGmac() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myAesGmac) = True Then
                    ' IsAesGmac follows the same rules. Its key length stays in AesGmacKey, which
                    ' this Boolean property never touches.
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

End Namespace
