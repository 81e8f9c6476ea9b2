' Records which of DES-CBC, 3DES-CBC and AES-CBC are turned on, plus an AES key-length choice, all
' as strings that XML serialization writes under the type name EncryptionAlgorithmInfo. The three
' algorithm flags hold "On" or "Off". Each flag has a Boolean Is property, excluded from the XML,
' that converts to and from that text. The key choice has no Boolean form; the class defines the
' AesCbcKey_ strings for it.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlTypeAttribute("EncryptionAlgorithmInfo")> _
    Public Class CEncryptionAlgorithmInfo

        ''' <summary>
        ''' Every field starts as "Off", including myAesCbcKey, so the key's default is not one of
        ''' the AesCbcKey_ sizes.
        ''' </summary>
        Dim myDesCbc As String = COMMON_OFF
        Dim myDes3Cbc As String = COMMON_OFF
        Dim myAesCbc As String = COMMON_OFF
        Dim myAesCbcKey As String = COMMON_OFF

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' The key constants name single AES key sizes in bits or the combinations 128_192, 192_256
        ''' and All; nothing in the class checks that AesCbcKey holds one of them.
        ''' </summary>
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
            With objInfo
                ' AesCbcKey is compared even when AesCbc is "Off", unlike the proxy list in
                ' CDpwsExtensionSetting. Two instances with AES off and keys "128" and "256" are
                ' therefore unequal.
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsDesCbc() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myDesCbc) = True Then
                    myDesCbc = COMMON_OFF
                End If
                ' Only text equal to COMMON_ON yields True; any other non-empty value reads as
                ' False but stays in the field unchanged.
                If myDesCbc = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                ' Setting False writes "Off" instead of leaving the field empty, so after a
                ' Boolean write the string always holds one of the two constants.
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
                ' Writing IsAesCbc leaves AesCbcKey as it was, so turning AES on keeps whatever
                ' key value was there, which is "Off" by default.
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

End Namespace
