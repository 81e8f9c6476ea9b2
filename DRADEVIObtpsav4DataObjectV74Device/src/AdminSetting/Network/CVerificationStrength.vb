' Holds five certificate-check switches, each kept as the string COMMON_ON or COMMON_OFF, and
' offers a Boolean view of each. XmlSerializer writes the string properties, and Copy and Equals
' use them; the Is-prefixed Boolean properties carry XmlIgnore, so they never appear in the XML
' and only convert to and from the string fields. Defaults differ: a new instance has
' ExpirationDate on and the other four off. Reading a Boolean property can change state, because
' its getter rewrites a Nothing or empty field to COMMON_OFF before testing it.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' 証明書検証レベル
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
        Public Class CVerificationStrength
            ''' <summary>
            ''' 有効期限
            ''' </summary>
            ''' <remarks></remarks>
            Private myExpirationDate As String = COMMON_ON
            ''' <summary>
            ''' CN
            ''' </summary>
            ''' <remarks></remarks>
            Private myCN As String = COMMON_OFF
            ''' <summary>
            ''' キー用途
            ''' </summary>
            ''' <remarks></remarks>
            Private myKeyDirections As String = COMMON_OFF
            ''' <summary>
            ''' チェイン
            ''' </summary>
            ''' <remarks></remarks>
            Private myChain As String = COMMON_OFF
            ''' <summary>
            ''' 期限切れ警告メール
            ''' </summary>
            ''' <remarks></remarks>
            Private myLapseConfirmation As String = COMMON_OFF
            ''' <summary>有効/無効：有効</summary>
            Public Const COMMON_ON As String = "On"
            ''' <summary>有効/無効：無効</summary>
            Public Const COMMON_OFF As String = "Off"

            ''' <summary>
            ''' 有効期限を設定または取得します
            ''' </summary>
            ''' <value>有効期限</value>
            ''' <returns>有効期限</returns>
            ''' <remarks></remarks>
            Public Property ExpirationDate() As String
                Get
                    ' Returns the raw string, which can hold any text from XML, not only the two
                    ' constants. IsExpirationDate treats anything other than exactly On as off.
                    Return (Me.myExpirationDate)
                End Get
                Set(ByVal Value As String)
                    ' Stored unchanged. A Nothing or empty value is only turned into Off later,
                    ' and only if IsExpirationDate is read.
                    Me.myExpirationDate = Value
                End Set
            End Property
            ''' <summary>
            ''' CNを設定または取得します
            ''' </summary>
            ''' <value>CN</value>
            ''' <returns>CN</returns>
            ''' <remarks></remarks>
            Public Property CN() As String
                Get
                    ' Raw string form; unlike ExpirationDate, a new instance starts with Off here.
                    Return (Me.myCN)
                End Get
                Set(ByVal Value As String)
                    Me.myCN = Value
                End Set
            End Property

            ''' <summary>
            ''' キー用途を設定または取得します
            ''' </summary>
            ''' <value>キー用途</value>
            ''' <returns>キー用途</returns>
            ''' <remarks></remarks>
            Public Property KeyDirections() As String
                Get
                    Return (Me.myKeyDirections)
                End Get
                Set(ByVal Value As String)
                    Me.myKeyDirections = Value
                End Set
            End Property
            ''' <summary>
            ''' チェインを設定または取得します
            ''' </summary>
            ''' <value>チェイン</value>
            ''' <returns>チェイン</returns>
            ''' <remarks></remarks>
            Public Property Chain() As String
                Get
                    Return (Me.myChain)
                End Get
                Set(ByVal Value As String)
                    Me.myChain = Value
                End Set
            End Property
            ''' <summary>
            ''' 期限切れ警告メールを設定または取得します
            ''' </summary>
            ''' <value>期限切れ警告メール</value>
            ''' <returns>期限切れ警告メール</returns>
            ''' <remarks></remarks>
            Public Property LapseConfirmation() As String
                Get
                    Return (Me.myLapseConfirmation)
                End Get
                Set(ByVal Value As String)
                    Me.myLapseConfirmation = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' Public and parameterless for XmlSerializer; the initializers have already set
                ' ExpirationDate to On and the other four to Off.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>VerificationStrength オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CVerificationStrength
                ' A new instance starts with ExpirationDate On and the rest Off, but all five are
                ' overwritten below, so none of those defaults reach the copy.
                Dim dstVerificationStrength As New CVerificationStrength
                With dstVerificationStrength
                    ' Copies the raw strings, not the Boolean views, so values such as an empty
                    ' string or on in lower case carry over exactly as stored.
                    .ExpirationDate = Me.ExpirationDate
                    .CN = Me.CN
                    .KeyDirections = Me.KeyDirections
                    .Chain = Me.Chain
                    .LapseConfirmation = Me.LapseConfirmation
                End With
                Return dstVerificationStrength
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CVerificationStrength) As Boolean
                ' Binds only for an argument typed CVerificationStrength; a Nothing argument
                ' raises NullReferenceException at the first member read.
                With objInfo
                    ' Compares raw strings ordinally. An instance holding an empty ExpirationDate
                    ' and one holding Off are unequal, though IsExpirationDate gives False for
                    ' both. Reading IsExpirationDate on the first turns its empty string into Off,
                    ' and after that they match.
                    If Me.ExpirationDate.Equals(.ExpirationDate) = False Then Return (False)
                    If Me.CN.Equals(.CN) = False Then Return (False)
                    If Me.KeyDirections.Equals(.KeyDirections) = False Then Return (False)
                    If Me.Chain.Equals(.Chain) = False Then Return (False)
                    If Me.LapseConfirmation.Equals(.LapseConfirmation) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' 有効期限を設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>有効期限:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>有効期限:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsExpirationDate() As Boolean
                Get
                    ' In Visual Basic, comparing a String with = Nothing is also true for an empty
                    ' string, so both cases are rewritten. Example: if XML leaves ExpirationDate
                    ' empty, this line stores Off and the getter returns False, even though a new
                    ' instance would have started with On.
                    If Me.myExpirationDate = Nothing OrElse Me.myExpirationDate.Length() = 0 Then Me.myExpirationDate = COMMON_OFF
                    ' Case-sensitive match: On gives True; on, ON, Off or any other text gives
                    ' False and leaves the field as it is.
                    If Me.myExpirationDate.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' The setter writes only the two constants, so any value set through the
                    ' Boolean view is one that the string comparisons in Equals recognise.
                    If Value Then
                        Me.myExpirationDate = COMMON_ON
                    Else
                        Me.myExpirationDate = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' CNを設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>CN:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>CN:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsCN() As Boolean
                Get
                    ' Same rewrite as IsExpirationDate: reading turns an empty or Nothing CN into
                    ' Off. That can change the result of a later Equals against an instance that
                    ' holds Off.
                    If Me.myCN = Nothing OrElse Me.myCN.Length() = 0 Then Me.myCN = COMMON_OFF
                    If Me.myCN.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' True stores On and False stores Off, replacing whatever raw text was there
                    ' before.
                    If Value Then
                        Me.myCN = COMMON_ON
                    Else
                        Me.myCN = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' キー用途を設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>キー用途:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>キー用途:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsKeyDirections() As Boolean
                Get
                    ' Because this getter writes the field, reading IsKeyDirections changes what
                    ' XmlSerializer, Copy and Equals see afterwards.
                    If Me.myKeyDirections = Nothing OrElse Me.myKeyDirections.Length() = 0 Then Me.myKeyDirections = COMMON_OFF
                    If Me.myKeyDirections.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        ' After this, KeyDirections reads back exactly as COMMON_ON.
                        Me.myKeyDirections = COMMON_ON
                    Else
                        Me.myKeyDirections = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' チェインを設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>チェイン:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>チェイン:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsChain() As Boolean
                Get
                    ' Same rewrite-then-test pattern; a Chain that is empty or Nothing reads as
                    ' False and is stored as Off.
                    If Me.myChain = Nothing OrElse Me.myChain.Length() = 0 Then Me.myChain = COMMON_OFF
                    If Me.myChain.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' Writes a constant, so the string form is always On or Off after a Boolean
                    ' set.
                    If Value Then
                        Me.myChain = COMMON_ON
                    Else
                        Me.myChain = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' 期限切れ警告メールを設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off
            ''' <para>期限切れ警告メール:Boolean</para>
            ''' </value>
            ''' <returns>True:On / False:Off
            ''' <para>期限切れ警告メール:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsLapseConfirmation() As Boolean
                Get
                    ' Same rewrite-then-test pattern; an empty LapseConfirmation becomes Off,
                    ' which matches its default on a new instance.
                    If Me.myLapseConfirmation = Nothing OrElse Me.myLapseConfirmation.Length() = 0 Then Me.myLapseConfirmation = COMMON_OFF
                    If Me.myLapseConfirmation.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' True stores On and False stores Off; no other value can come from this
                    ' setter.
                    If Value Then
                        Me.myLapseConfirmation = COMMON_ON
                    Else
                        Me.myLapseConfirmation = COMMON_OFF
                    End If
                End Set
            End Property

        End Class

End Namespace
