' Holds an On/Off entry flag, an effective-time string and three nested setting objects for XML
' serialization, and provides deep copy, field-by-field comparison and a Boolean view of the flag.
' The constructor gives every field a value so that Copy and Equals can call methods on them
' without null checks. IsEntry is excluded from XML and reads and writes the same backing string
' that Entry exposes.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Ike2要素パラメータクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIke2

#Region "メンバ変数"

        ''' <summary>
        ''' Serialized as the text "On" or "Off"; IsEntry maps this text to a Boolean.
        ''' </summary>
        Private myEntry As String
        Private myEncryptionAlgorithmInfo As CEncryptionAlgorithmInfo
        Private myEspAuthAlgorithmInfo As CEspAuthAlgorithmInfo
        ''' <summary>
        ''' Stored and compared as text, so Equals treats "600" and "0600" as different values.
        ''' </summary>
        Private myEffectiveTime As String
        Private myDiffieHellman As CDiffieHellman

#End Region 'メンバ変数

#Region "定数"

        ''' <summary>
        ''' Only COMMON_ON reads as True through IsEntry; any other text, including "on" in lower
        ''' case, reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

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

        Public Property DiffieHellman() As CDiffieHellman
            Get
                Return myDiffieHellman
            End Get
            Set(ByVal Value As CDiffieHellman)
                myDiffieHellman = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every field gets a non-null value here because Copy and Equals call methods on each
            ' one directly; setting a field to Nothing later makes those calls throw
            ' NullReferenceException.
            myEntry = COMMON_OFF
            myEncryptionAlgorithmInfo = New CEncryptionAlgorithmInfo()
            myEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo()
            myEffectiveTime = "600"
            myDiffieHellman = New CDiffieHellman()
        End Sub

#End Region 'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CIke2
            ' The new object's constructor first builds default nested objects, which the lines
            ' below then replace.
            Dim objInfo As New CIke2()
            With objInfo
                .Entry = Entry
                ' Nested objects are duplicated through their own Copy instead of sharing the
                ' reference; strings are immutable, so assigning them is enough.
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy
                .EspAuthAlgorithmInfo = Me.EspAuthAlgorithmInfo.Copy
                .EffectiveTime = EffectiveTime
                .DiffieHellman = Me.DiffieHellman.Copy
            End With
            Copy = objInfo
        End Function 'Copy

        ''' <summary>
        ''' 引数のオブジェクトとすべてのパラメータが一致しているか判定
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致した場合：True，不一致の場合：False</returns>
        Public Function Equals(ByVal objInfo As CIke2) As Boolean
            ' objInfo must not be Nothing. The checks run in field order and stop at the first
            ' difference; string fields use ordinal, case-sensitive String.Equals, and nested
            ' objects use their own Equals.
            With objInfo
                If Not Entry.Equals(.Entry) Then Return False
                If Not EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) Then Return False
                If Not EspAuthAlgorithmInfo.Equals(.EspAuthAlgorithmInfo) Then Return False
                If Not EffectiveTime.Equals(.EffectiveTime) Then Return False
                If Not DiffieHellman.Equals(.DiffieHellman) Then Return False
            End With
            Return True
        End Function 'Equals

#End Region 'メソッド

        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' The getter writes "Off" into a null or empty Entry, so just reading IsEntry can
                ' change what Entry returns afterward.
                If String.IsNullOrEmpty(myEntry) Then myEntry = COMMON_OFF

                If myEntry = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter only ever writes "On" or "Off", so a round trip through IsEntry turns
                ' any other text into one of these two.
                If Value Then
                    myEntry = COMMON_ON
                Else
                    myEntry = COMMON_OFF
                End If
            End Set
        End Property

    End Class 'CIke2

End Namespace
