' Holds the parameters of an Ike1 element: an on/off Entry flag, encryption and ESP authentication
' algorithm objects, an effective time, a Diffie-Hellman group name and a negotiation mode. Every
' field except the two algorithm objects is a string, and public constants give the accepted
' string forms. Copy and Equals walk every field, handing the two algorithm objects to their own
' Copy and Equals. IsEntry offers a Boolean view of Entry that is left out of XML.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Ike1要素パラメータクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIke1

#Region "メンバ変数"

        ''' <summary>
        ''' Entry is the "On"/"Off" switch read through IsEntry; the other string fields carry
        ''' values that this class never parses.
        ''' </summary>
        Private myEntry As String
        Private myEncryptionAlgorithmInfo As CEncryptionAlgorithmInfo
        Private myEspAuthAlgorithmInfo As CEspAuthAlgorithmInfo
        Private myEffectiveTime As String
        Private myDiffieHellmanGroup As String
        Private myNegotiationMode As String

#End Region 'メンバ変数

#Region "定数"


        ''' <summary>
        ''' Flag values for Entry; IsEntry treats only the exact "On" as set.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Names offered for DiffieHellmanGroup, stored as plain strings; the property setter
        ''' itself accepts any text.
        ''' </summary>
        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"
        Public Const DiffieHellmanGroup_Group5 As String = "Group5"
        Public Const DiffieHellmanGroup_Group14 As String = "Group14"
        Public Const DiffieHellmanGroup_Group15 As String = "Group15"
        Public Const DiffieHellmanGroup_Group16 As String = "Group16"
        Public Const DiffieHellmanGroup_Group17 As String = "Group17"
        Public Const DiffieHellmanGroup_Group18 As String = "Group18"
        Public Const DiffieHellmanGroup_Group19 As String = "Group19"
        Public Const DiffieHellmanGroup_Group20 As String = "Group20"
        Public Const DiffieHellmanGroup_Group21 As String = "Group21"
        Public Const DiffieHellmanGroup_Group22 As String = "Group22"
        Public Const DiffieHellmanGroup_Group23 As String = "Group23"
        Public Const DiffieHellmanGroup_Group24 As String = "Group24"

        ''' <summary>
        ''' Names for NegotiationMode; like the group names, the setter does not check them.
        ''' </summary>
        Public Const NegotiationMode_Main As String = "Main"
        Public Const NegotiationMode_Aggressive As String = "Aggressive"

#End Region '定数

#Region "プロパティ"

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property EncryptionAlgorithmInfo() As CEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal Value As CEncryptionAlgorithmInfo)
                myEncryptionAlgorithmInfo = Value
            End Set
        End Property

        Public Property EspAuthAlgorithmInfo() As CEspAuthAlgorithmInfo
            Get
                Return myEspAuthAlgorithmInfo
            End Get
            Set(ByVal Value As CEspAuthAlgorithmInfo)
                myEspAuthAlgorithmInfo = Value
            End Set
        End Property

        Public Property EffectiveTime() As String
            Get
                Return myEffectiveTime
            End Get
            Set(ByVal Value As String)
                myEffectiveTime = Value
            End Set
        End Property

        Public Property DiffieHellmanGroup() As String
            Get
                Return myDiffieHellmanGroup
            End Get
            Set(ByVal Value As String)
                myDiffieHellmanGroup = Value
            End Set
        End Property

        Public Property NegotiationMode() As String
            Get
                Return myNegotiationMode
            End Get
            Set(ByVal Value As String)
                myNegotiationMode = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Defaults are Entry "Off", new algorithm objects, EffectiveTime "600", group "Group1"
            ' and NegotiationMode set to the COMMON_OFF string. Every field ends up non-Nothing,
            ' which Copy and Equals need because they call members on each one.
            myEntry = COMMON_OFF
            myEncryptionAlgorithmInfo = New CEncryptionAlgorithmInfo()
            myEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo()
            myEffectiveTime = "600"
            myDiffieHellmanGroup = DiffieHellmanGroup_Group1
            myNegotiationMode = COMMON_OFF
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIke1
            ' Strings are assigned directly, which suffices because .NET strings are immutable.
            ' The two algorithm objects go through their own Copy instead of the copy taking the
            ' same references.
            Dim objInfo As New CIke1()
            With objInfo
                .Entry = Entry
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .EspAuthAlgorithmInfo = Me.EspAuthAlgorithmInfo.Copy
                .EffectiveTime = EffectiveTime
                .DiffieHellmanGroup = DiffieHellmanGroup
                .NegotiationMode = NegotiationMode
            End With
            ' Assigning to the function name sets the return value, which End Function then
            ' returns.
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIke1) As Boolean
            ' Fields are compared in declaration order, and the first mismatch returns False, so
            ' the algorithm objects' Equals runs only once Entry already matches. objInfo must not
            ' be Nothing, and each field of this instance must be non-Nothing, or the call throws.
            With objInfo
                If Not Entry.Equals(.Entry) Then Return False
                If Not EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) Then Return False
                If Not EspAuthAlgorithmInfo.Equals(.EspAuthAlgorithmInfo) Then Return False
                If Not EffectiveTime.Equals(.EffectiveTime) Then Return False
                If Not DiffieHellmanGroup.Equals(.DiffieHellmanGroup) Then Return False
                If Not NegotiationMode.Equals(.NegotiationMode) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        ''' <summary>
        ''' Boolean view of Entry, left out of XML so that only the string form is serialized.
        ''' </summary>
        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' A Nothing or empty Entry is stored back as "Off" before the test, so reading
                ' IsEntry can change what Entry returns afterwards.
                If String.IsNullOrEmpty(myEntry) Then myEntry = COMMON_OFF

                ' Only "On" in that exact case reads as True; "ON" or "Yes" read as False.
                If myEntry = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' True writes "On" and False writes "Off", so after any set, Entry holds one of
                ' the two constants.
                If Value Then
                    myEntry = COMMON_ON
                Else
                    myEntry = COMMON_OFF
                End If
            End Set
        End Property

    End Class 'CIke1

End Namespace
