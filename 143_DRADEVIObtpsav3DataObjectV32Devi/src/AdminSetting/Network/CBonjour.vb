' Holds Bonjour settings as two strings, the use setting and the Bonjour name. Enable starts as
' "False" so that IsEnable, a Boolean view excluded from XML serialization, can convert it. Copy
' duplicates both strings into a new instance, and Equals compares them exactly in order.
Namespace AdminSetting.Network
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.Bonjour設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CBonjour
#Region "VARIABLE"
        ''' <summary>使用設定</summary>
        Private myEnable As String
        ''' <summary>Bonjour名</summary>
        Private myBonjourName As String
#End Region

#Region "PROPATY"
        ''' <summary>
        ''' "False" rather than an empty string keeps the IsEnable getter from failing in CBool on a
        ''' new object.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myBonjourName = ""
        End Sub
        ''' <summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>Bonjour名</summary>
        Public Property BonjourName() As String
            Set(ByVal Value As String)
                myBonjourName = Value
            End Set
            Get
                Return myBonjourName
            End Get
        End Property
#End Region
        ''' <summary> 値コピー</summary>
        ''' <returns>DeviceInfoオブジェクト  コピーされたオブジェクト</returns>
        ''' <remarks>このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。</remarks>
        Public Function Copy() As CBonjour
            ' Both fields are immutable strings, so this copy shares nothing that can change.
            Dim obj As New CBonjour
            With obj
                .Enable = Enable
                .BonjourName = BonjourName
            End With
            Return obj
        End Function
        ''' <summary> 等価比較 </summary>
        ''' <returns>True=等しい,False=等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
            ' The comparison is ordinal and case-sensitive, so Enable "True" against "true"
            ' returns False, even though IsEnable reads both as True.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.BonjourName.Equals(.BonjourName) = False Then Return False
            End With
            Return True
        End Function
#Region "Special XmlSerialize Propaty"
        ''' <summary> Enable設定項目　プロパティ（シリアライズ除外）</summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", the Boolean's string form, which keeps Enable in a
                ' form CBool can read back.
                myEnable = Value
            End Set
            Get
                ' The getter throws InvalidCastException if Enable holds text that is not a
                ' Boolean or number, for example an empty string.
                Return CBool(myEnable)
            End Get
        End Property
#End Region
    End Class
End Namespace
