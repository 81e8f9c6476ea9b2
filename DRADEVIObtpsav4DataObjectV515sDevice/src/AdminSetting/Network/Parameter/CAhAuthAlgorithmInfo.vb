' Holds the on/off state of five authentication algorithms and two key-size selections, serialized
' by XmlSerializer in the namespace DataObjectV515s.Device.AdminSetting.Network.Parameter. Every
' value is a string. Md5, Sha1, Sha2, AesXcbc and AesGmac use "On" or "Off", and the five
' XmlIgnore'd Is-properties give Boolean access to them. Sha2Key and AesGmacKey take the Sha2Key_
' and AesGmacKey_ constants and have no Boolean accessor. Copy and Equals handle all seven strings
' in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' AhAuthAlgorithm情報クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAhAuthAlgorithmInfo

#Region "Constants Declaration"
        ''' <summary>共通項目・有効値</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>共通項目・無効値</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Allowed Sha2Key texts are a single width, two adjacent widths joined by an underscore,
        ''' or "All". The class does not check that Sha2Key holds one of them.
        ''' </summary>
        Public Const Sha2Key_256 As String = "256"
        Public Const Sha2Key_384 As String = "384"
        Public Const Sha2Key_512 As String = "512"
        Public Const Sha2Key_256_384 As String = "256_384"
        Public Const Sha2Key_384_512 As String = "384_512"
        Public Const Sha2Key_All As String = "All"

        ''' <summary>
        ''' AesGmacKey follows the same pattern. Its "256" and "All" match Sha2Key texts, so a value
        ''' alone does not show which list it came from.
        ''' </summary>
        Public Const AesGmacKey_128 As String = "128"
        Public Const AesGmacKey_192 As String = "192"
        Public Const AesGmacKey_256 As String = "256"
        Public Const AesGmacKey_128_192 As String = "128_192"
        Public Const AesGmacKey_192_256 As String = "192_256"
        Public Const AesGmacKey_All As String = "All"

#End Region

#Region "Properties Declaration"
        ''' <summary>
        ''' Md5プロパティ
        ''' </summary>
        ''' <value>Md5</value>
        ''' <returns>Md5</returns>
        Public Property Md5() As String
            Get
                Return myMd5
            End Get
            Set(ByVal value As String)
                myMd5 = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "Off", the state IsMd5 reports as False.
        ''' </summary>
        Private myMd5 As String = COMMON_OFF

        ''' <summary>
        ''' Sha1プロパティ
        ''' </summary>
        ''' <value>Sha1</value>
        ''' <returns>Sha1</returns>
        Public Property Sha1() As String
            Get
                Return mySha1
            End Get
            Set(ByVal value As String)
                mySha1 = value
            End Set
        End Property
        Private mySha1 As String = COMMON_OFF

        ''' <summary>
        ''' Sha2プロパティ
        ''' </summary>
        ''' <value>Sha2</value>
        ''' <returns>Sha2</returns>
        Public Property Sha2() As String
            Get
                Return mySha2
            End Get
            Set(ByVal value As String)
                mySha2 = value
            End Set
        End Property
        Private mySha2 As String = COMMON_OFF

        ''' <summary>
        ''' Sha2Keyプロパティ
        ''' </summary>
        ''' <value>Sha2Key</value>
        ''' <returns>Sha2Key</returns>
        Public Property Sha2Key() As String
            Get
                Return mySha2Key
            End Get
            Set(ByVal value As String)
                mySha2Key = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "Off", which is none of the Sha2Key_ constants. A fresh instance therefore
        ''' holds key text outside that list until one is assigned.
        ''' </summary>
        Private mySha2Key As String = COMMON_OFF

        ''' <summary>
        ''' AesXcbcプロパティ
        ''' </summary>
        ''' <value>AesXcbc</value>
        ''' <returns>AesXcbc</returns>
        Public Property AesXcbc() As String
            Get
                Return myAesXcbc
            End Get
            Set(ByVal value As String)
                myAesXcbc = value
            End Set
        End Property
        Private myAesXcbc As String = COMMON_OFF

        ''' <summary>
        ''' AesGmacプロパティ
        ''' </summary>
        ''' <value>AesGmac</value>
        ''' <returns>AesGmac</returns>
        Public Property AesGmac() As String
            Get
                Return myAesGmac
            End Get
            Set(ByVal value As String)
                myAesGmac = value
            End Set
        End Property
        Private myAesGmac As String = COMMON_OFF

        ''' <summary>
        ''' AesGmacKeyプロパティ
        ''' </summary>
        ''' <value>AesGmacKey</value>
        ''' <returns>AesGmacKey</returns>
        Public Property AesGmacKey() As String
            Get
                Return myAesGmacKey
            End Get
            Set(ByVal value As String)
                myAesGmacKey = value
            End Set
        End Property
        ''' <summary>
        ''' Also defaults to "Off", which is outside the AesGmacKey_ constants.
        ''' </summary>
        Private myAesGmacKey As String = COMMON_OFF

#End Region

#Region "Constructor"

        ''' <summary>
        ''' インスタンス初期化処理
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CAhAuthAlgorithmInfo
            ' Each string is assigned as it is. Empty or non-standard text is copied unchanged,
            ' not normalized the way the Is-properties would do it.
            Dim objInfo As New CAhAuthAlgorithmInfo

            With objInfo
                ' Md5
                .Md5 = Md5

                ' Sha1
                .Sha1 = Sha1

                ' Sha2
                .Sha2 = Sha2

                ' Sha2Key
                .Sha2Key = Sha2Key

                ' AesXcbc
                .AesXcbc = AesXcbc

                ' AesGmac
                .AesGmac = AesGmac

                ' AesGmacKey
                .AesGmacKey = AesGmacKey
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CAhAuthAlgorithmInfo) As Boolean
            ' Runs ordinal String.Equals on each of the seven strings and stops at the first
            ' difference. The Is-property getters rewrite empty text to "Off", so reading them can
            ' change the result. With Md5 "" here and "Off" in the argument this returns False,
            ' but after IsMd5 is read on this object it returns True. A Nothing string on this
            ' side, or a Nothing argument, throws NullReferenceException.
            With objInfo
                ' Md5
                If Me.Md5.Equals(.Md5) = False Then
                    Return False
                End If

                ' Sha1
                If Me.Sha1.Equals(.Sha1) = False Then
                    Return False
                End If

                ' Sha2
                If Me.Sha2.Equals(.Sha2) = False Then
                    Return False
                End If

                ' Sha2Key
                If Me.Sha2Key.Equals(.Sha2Key) = False Then
                    Return False
                End If

                ' AesXcbc
                If Me.AesXcbc.Equals(.AesXcbc) = False Then
                    Return False
                End If
                ' AesGmac
                If Me.AesGmac.Equals(.AesGmac) = False Then
                    Return False
                End If

                ' AesGmacKey
                If Me.AesGmacKey.Equals(.AesGmacKey) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region "Property IsMd5"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <returns>On/Offの判定</returns>
        ''' <remarks>Md5用</remarks>
        <XmlIgnore()> _
        Public Property IsMd5() As Boolean
            Get
                ' Reading has a side effect: Nothing or empty text is written back as "Off" before
                ' the test, so Md5 returns "Off" afterwards.
                If String.IsNullOrEmpty(myMd5) = True Then
                    myMd5 = COMMON_OFF
                End If
                ' Only "On" reads as True. Any other text, such as "Off" or "Enabled", gives False
                ' and is left unchanged.
                If myMd5 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so text set through here is always
                ' "On" or "Off".
                If value = True Then
                    myMd5 = COMMON_ON
                Else
                    myMd5 = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "Property IsSha1"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <returns>On/Offの判定</returns>
        ''' <remarks>Sha1用</remarks>
        <XmlIgnore()> _
        Public Property IsSha1() As Boolean
            Get
                ' Same repair and test as IsMd5, applied to Sha1: empty text becomes "Off", and
                ' only "On" reads as True.
                If String.IsNullOrEmpty(mySha1) = True Then
                    mySha1 = COMMON_OFF
                End If
                If mySha1 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' As with IsMd5, setting False writes "Off"; it does not clear the text.
                If value = True Then
                    mySha1 = COMMON_ON
                Else
                    mySha1 = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "Property IsSha2"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <returns>On/Offの判定</returns>
        ''' <remarks>Sha2用</remarks>
        <XmlIgnore()> _
        Public Property IsSha2() As Boolean
            Get
                ' Repairs empty Sha2 to "Off" before testing. This flag is separate from Sha2Key,
                ' which is neither read nor changed here.
                If String.IsNullOrEmpty(mySha2) = True Then
                    mySha2 = COMMON_OFF
                End If
                If mySha2 = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting IsSha2 leaves Sha2Key unchanged, so a key selection survives switching
                ' Sha2 off and on again.
                If value = True Then
                    mySha2 = COMMON_ON
                Else
                    mySha2 = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "Property IsAesXcbc"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <returns>On/Offの判定</returns>
        ''' <remarks>AesXcbc用</remarks>
        <XmlIgnore()> _
        Public Property IsAesXcbc() As Boolean
            Get
                ' Same pattern for AesXcbc, which has no key-size value of its own.
                If String.IsNullOrEmpty(myAesXcbc) = True Then
                    myAesXcbc = COMMON_OFF
                End If
                If myAesXcbc = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAesXcbc = COMMON_ON
                Else
                    myAesXcbc = COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "Property IsAesGmac"
        ''' <summary>
        ''' 有効/無効状態を取得します。
        ''' </summary>
        ''' <returns>On/Offの判定</returns>
        ''' <remarks>AesGmac用</remarks>
        <XmlIgnore()> _
        Public Property IsAesGmac() As Boolean
            Get
                ' Repairs empty AesGmac to "Off". AesGmacKey is left as it is, whatever this
                ' returns.
                If String.IsNullOrEmpty(myAesGmac) = True Then
                    myAesGmac = COMMON_OFF
                End If
                If myAesGmac = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off" without touching AesGmacKey, so turning AesGmac off keeps
                ' its previous key text.
                If value = True Then
                    myAesGmac = COMMON_ON
                Else
                    myAesGmac = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
