' Holds the same on/off certificate-check switches as CVerificationStrength without a CN entry:
' ExpirationDate (initially "On"), KeyDirections, Chain and LapseConfirmation (initially "Off").
' Each is stored as text and serialized through its string property under the XmlType namespace.
' The XmlIgnore Is* Boolean properties convert to and from "On"/"Off", and their getters first
' rewrite empty or Nothing text to "Off". Copy and Equals both go over the same four strings, so a
' new switch must be added to both and to the field list.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' 証明書検証レベル(CN Off)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.Network.Parameter")> _
        Public Class CVerificationStrengthOffCN
            ''' <summary>
            ''' 有効期限
            ''' </summary>
            ''' <remarks></remarks>
            Private myExpirationDate As String = COMMON_ON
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
                    ' No normalization on this path; an empty or odd value is returned exactly as
                    ' stored.
                    Return (Me.myExpirationDate)
                End Get
                Set(ByVal Value As String)
                    ' Any text is accepted here, and XmlSerializer fills the field through this
                    ' setter when reading XML.
                    Me.myExpirationDate = Value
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
                    ' On a fresh instance this reads "Off".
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
                ' Does nothing beyond letting the field initializers apply; XmlSerializer needs
                ' this public parameterless constructor.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>VerificationStrengthOffCN オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CVerificationStrengthOffCN
                ' Copies through the string properties, so the copy carries the source text
                ' verbatim, including non-"On"/"Off" values.
                Dim dstVerificationStrengthOffCN As New CVerificationStrengthOffCN
                With dstVerificationStrengthOffCN
                    .ExpirationDate = Me.ExpirationDate
                    .KeyDirections = Me.KeyDirections
                    .Chain = Me.Chain
                    .LapseConfirmation = Me.LapseConfirmation
                End With
                ' The returned instance is separate from this one.
                Return dstVerificationStrengthOffCN
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CVerificationStrengthOffCN) As Boolean
                ' An overload on the concrete type, not an override of Object.Equals. objInfo and
                ' all four strings of this instance must be non-Nothing, because each check calls
                ' String.Equals on this side.
                With objInfo
                    ' Ordinal, case-sensitive comparison of raw text: "Off" and "" differ here
                    ' even though IsExpirationDate returns False for both.
                    If Me.ExpirationDate.Equals(.ExpirationDate) = False Then Return (False)
                    If Me.KeyDirections.Equals(.KeyDirections) = False Then Return (False)
                    If Me.Chain.Equals(.Chain) = False Then Return (False)
                    If Me.LapseConfirmation.Equals(.LapseConfirmation) = False Then Return (False)
                End With
                ' True only when all four strings are identical.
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
                    ' Reading rewrites a Nothing or empty field to "Off", so the serialized text
                    ' can change just from this getter being called.
                    If Me.myExpirationDate = Nothing OrElse Me.myExpirationDate.Length() = 0 Then Me.myExpirationDate = COMMON_OFF
                    ' Only the exact text "On" counts as True.
                    If Me.myExpirationDate.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' Stores only COMMON_ON or COMMON_OFF, replacing whatever text was there.
                    If Value Then
                        Me.myExpirationDate = COMMON_ON
                    Else
                        Me.myExpirationDate = COMMON_OFF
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
                    ' For example, "" becomes "Off" and the getter returns False, while "on" stays
                    ' in the field and also returns False.
                    If Me.myKeyDirections = Nothing OrElse Me.myKeyDirections.Length() = 0 Then Me.myKeyDirections = COMMON_OFF
                    If Me.myKeyDirections.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' After this setter, KeyDirections reads exactly "On" or "Off".
                    If Value Then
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
                    ' Chain is normalized the same way, so an empty value read from XML reports
                    ' False and is stored back as "Off".
                    If Me.myChain = Nothing OrElse Me.myChain.Length() = 0 Then Me.myChain = COMMON_OFF
                    If Me.myChain.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' Writes one of the two constants, so Equals between two Boolean-written
                    ' instances depends only on the flag.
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
                    ' A Nothing field is replaced before Equals is called on it, so this getter
                    ' does not fail on Nothing.
                    If Me.myLapseConfirmation = Nothing OrElse Me.myLapseConfirmation.Length() = 0 Then Me.myLapseConfirmation = COMMON_OFF
                    If Me.myLapseConfirmation.Equals(COMMON_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' True gives "On" and False gives "Off" in the serialized LapseConfirmation.
                    If Value Then
                        Me.myLapseConfirmation = COMMON_ON
                    Else
                        Me.myLapseConfirmation = COMMON_OFF
                    End If
                End Set
            End Property

        End Class

End Namespace
