' Holds the on/off choice for each ESP authentication algorithm, plus one SHA-2 key-length text,
' in a form XmlSerializer can read and write. Each value lives in one private string field. The
' String properties are what gets serialized, and the XmlIgnore Is... properties give code a
' Boolean view of the same field, so the XML carries each value only once. The Boolean setters
' store only COMMON_ON or COMMON_OFF, while the String setters accept any text. Copy and Equals
' both walk the six String properties in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' The XML type name is fixed as EspAuthAlgorithmInfo, so the serialized form does not follow
    ''' the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("EspAuthAlgorithmInfo")> _
    Public Class CEspAuthAlgorithmInfo
        ''' <summary>
        ''' Every field starts as COMMON_OFF, so a new object, or one deserialized from XML that
        ''' lacks an element, reports that algorithm as off rather than holding Nothing.
        ''' </summary>
        Dim myMd5 As String = COMMON_OFF
        Dim mySha1 As String = COMMON_OFF
        Dim mySha2 As String = COMMON_OFF
        ''' <summary>
        ''' mySha2Key also defaults to COMMON_OFF, which is none of the Sha2Key_ texts below. It has
        ''' no Boolean property, and no code in this class assigns or checks the Sha2Key_ constants.
        ''' </summary>
        Dim mySha2Key As String = COMMON_OFF
        Dim myAesXcbc As String = COMMON_OFF
        Dim myEspAuthAlgorithmXcbc As String = COMMON_OFF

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
                ' The value is stored without any check, so Nothing, "" or any text other than
                ' COMMON_ON is later read by IsMd5 as off.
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
            ' Fills a new instance through the String properties, replacing its COMMON_OFF
            ' defaults. Strings are immutable, so a later change to either object does not reach
            ' the other.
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
            ' String.Equals compares ordinally and case-sensitively, and the first differing
            ' property returns False. So "on" and "On" differ, and so do "" and "Off", although
            ' IsMd5 reads both as false. objInfo and each String property of this object must not
            ' be Nothing, or a NullReferenceException is thrown; a Nothing on objInfo's side only
            ' yields False. Because this is Overloads, not Overrides, it runs only for calls typed
            ' as CEspAuthAlgorithmInfo, and Object.Equals still compares references.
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
        ''' XmlIgnore keeps this Boolean view out of the XML, so the value is written only once, as
        ''' the Md5 string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsMd5() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(myMd5) = True Then
                    ' The getter writes COMMON_OFF back into the field when it is Nothing or
                    ' empty, so merely reading IsMd5 changes what Md5 and Equals see. For example,
                    ' with Md5 = "", reading IsMd5 returns False and Md5 is then "Off".
                    myMd5 = COMMON_OFF
                End If
                ' Only a value equal to COMMON_ON reads as true; "Off", "256" or any other text
                ' reads as false.
                If myMd5 = COMMON_ON Then Return True

                Return False
            End Get

            Set(ByVal value As Boolean)
                ' Only COMMON_ON or COMMON_OFF is stored, so after this setter Md5 is always one
                ' of those two texts.
                If value = True Then
                    'ON
                    myMd5 = COMMON_ON
                Else
                    'OFF
                    myMd5 = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsSha1() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(mySha1) = True Then
                    ' This has the same write-back as IsMd5: an empty or Nothing Sha1 becomes
                    ' "Off" as soon as it is read.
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
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
       Public Property IsSha2() As Boolean
            Get
                '無効の時（Null）は、式を評価すると無効になるため、預かり値を設定
                If String.IsNullOrEmpty(mySha2) = True Then
                    ' This has the same write-back as IsMd5, applied to mySha2; Sha2Key is never
                    ' touched by this property.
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
        ''' This follows the same pattern as IsMd5 for myEspAuthAlgorithmXcbc, which is a separate
        ''' field from myAesXcbc and has its own XML element.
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

End Namespace
