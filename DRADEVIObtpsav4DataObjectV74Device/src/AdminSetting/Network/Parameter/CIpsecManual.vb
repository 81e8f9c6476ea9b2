' Holds the settings of a manually keyed IPsec configuration, serialized to XML in the namespace
' given on the type. It has two nested algorithm objects plus SA index and key strings split into
' Rcv and Send pairs. The constructor fills every member with a default, so a fresh instance has
' no Nothing members for Copy and Equals to dereference. Copy duplicates the nested algorithm
' objects through their own Copy and passes the strings across. Equals walks the same members in
' the same order and stops at the first difference.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' [IpsecManual]要素パラメータクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIpsecManual

#Region "メンバ変数"

        ''' <summary>
        ''' Nested algorithm selections: each is created in the constructor, and Copy replaces each
        ''' with the result of its own Copy rather than sharing it.
        ''' </summary>
        Private myEncryptionAlgorithmInfo As CIpsecManualEncryptionAlgorithmInfo
        Private myAhAuthAlgorithmInfo As CIpsecManualAhAuthAlgorithmInfo

        ''' <summary>
        ''' Index and key values are kept as strings exactly as they appear in the XML; nothing here
        ''' parses them or checks a range.
        ''' </summary>
        Private mySaManualRcvSaIndex As String
        Private mySaManualSendSaIndex As String
        Private myManualRcvEncKey As String
        Private myManualSendEncKey As String
        Private myManualRcvAuthKey As String
        Private myManualSendAuthKey As String

#End Region 'メンバ変数

#Region "プロパティ"
        ''' <summary>
        '''暗号化プロトコルとアルゴリズム情報
        ''' </summary>
        <XmlElement("EncryptionAlgorithmInfo")> Public Property EncryptionAlgorithmInfo() As CIpsecManualEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualEncryptionAlgorithmInfo)
                myEncryptionAlgorithmInfo = Value
            End Set
        End Property

        <XmlElement("AhAuthAlgorithmInfo")> Public Property AhAuthAlgorithmInfo() As CIpsecManualAhAuthAlgorithmInfo
            Get
                Return myAhAuthAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualAhAuthAlgorithmInfo)
                myAhAuthAlgorithmInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' With no XmlElement attribute, the serializer uses the property name as the element name.
        ''' </summary>
        Public Property SaManualRcvSaIndex() As String
            Get
                Return mySaManualRcvSaIndex
            End Get
            Set(ByVal Value As String)
                mySaManualRcvSaIndex = Value
            End Set
        End Property

        Public Property SaManualSendSaIndex() As String
            Get
                Return mySaManualSendSaIndex
            End Get
            Set(ByVal Value As String)
                mySaManualSendSaIndex = Value
            End Set
        End Property

        Public Property ManualRcvEncKey() As String
            Get
                Return myManualRcvEncKey
            End Get
            Set(ByVal Value As String)
                myManualRcvEncKey = Value
            End Set
        End Property

        Public Property ManualSendEncKey() As String
            Get
                Return myManualSendEncKey
            End Get
            Set(ByVal Value As String)
                myManualSendEncKey = Value
            End Set
        End Property

        Public Property ManualRcvAuthKey() As String
            Get
                Return myManualRcvAuthKey
            End Get
            Set(ByVal Value As String)
                myManualRcvAuthKey = Value
            End Set
        End Property

        Public Property ManualSendAuthKey() As String
            Get
                Return myManualSendAuthKey
            End Get
            Set(ByVal Value As String)
                myManualSendAuthKey = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myEncryptionAlgorithmInfo = New CIpsecManualEncryptionAlgorithmInfo()
            myAhAuthAlgorithmInfo = New CIpsecManualAhAuthAlgorithmInfo()
            ' Both SA indexes start as the string "256", and the four keys start as empty strings
            ' until they are set from XML or by the caller.
            mySaManualRcvSaIndex = "256"
            mySaManualSendSaIndex = "256"
            myManualRcvEncKey = ""
            myManualSendEncKey = ""
            myManualRcvAuthKey = ""
            myManualSendAuthKey = ""
        End Sub 'Ipsec manual

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIpsecManual
            ' Starts from a defaulted instance and then overwrites every member, so none of the
            ' constructor defaults survive into the copy.
            Dim objInfo As New CIpsecManual()
            With objInfo
                ' Child objects are copied through their own Copy instead of being passed by
                ' reference. The strings can be assigned directly because .NET strings are
                ' immutable.
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .AhAuthAlgorithmInfo = Me.AhAuthAlgorithmInfo.Copy
                .SaManualRcvSaIndex = SaManualRcvSaIndex
                .SaManualSendSaIndex = SaManualSendSaIndex
                .ManualRcvEncKey = ManualRcvEncKey
                .ManualSendEncKey = ManualSendEncKey
                .ManualRcvAuthKey = ManualRcvAuthKey
                .ManualSendAuthKey = ManualSendAuthKey
            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIpsecManual) As Boolean
            With objInfo
                ' Each check compares this instance's value against the argument's. String.Equals
                ' is ordinal and case-sensitive, so a key "ab12" does not match "AB12".
                If Not EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) Then Return False
                If Not AhAuthAlgorithmInfo.Equals(.AhAuthAlgorithmInfo) Then Return False
                If Not SaManualRcvSaIndex.Equals(.SaManualRcvSaIndex) Then Return False
                If Not SaManualSendSaIndex.Equals(.SaManualSendSaIndex) Then Return False
                If Not ManualRcvEncKey.Equals(.ManualRcvEncKey) Then Return False
                If Not ManualSendEncKey.Equals(.ManualSendEncKey) Then Return False
                If Not ManualRcvAuthKey.Equals(.ManualRcvAuthKey) Then Return False
                If Not ManualSendAuthKey.Equals(.ManualSendAuthKey) Then Return False
            End With
            ' Reached only when all eight members matched.
            Return True
        End Function 'Equals

#End Region 'メソッド

    End Class 'CIpsecManual

End Namespace
