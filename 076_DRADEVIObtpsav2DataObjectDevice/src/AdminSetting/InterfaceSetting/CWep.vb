' Holds the WEP block of a wireless interface as XML-serializable data: an enable flag and a key
' selector kept as raw text, plus a nested key list. The constructor creates the key list. Copy
' builds a separate instance by copying both strings and asking the key list for its own copy. The
' typed Equals compares the same three members in order and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' [Wep]インターフェース設定情報
    ''' </summary>
    ''' <remarks>[Wep]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

#Region "Define"
        ''' <summary>キーリスト</summary>
        Private myKeyList As CKeyList
#End Region

#Region "Property"
        ''' <summary>WEP認証有効状態を設定</summary>
        Private myEnable As String = ""
        ''' <summary>使用キーを設定</summary>
        Private myUseKey As String = ""
#End Region

#Region "Constructor"
        Public Sub New()
            ' Creating the list here lets Copy and Equals use KeyList directly on a fresh
            ' instance; this holds only until a caller assigns Nothing through the KeyList setter.
            myKeyList = New CKeyList
        End Sub
#End Region


#Region "Method"
        Public Function Copy() As CWep
            Dim newObj As New CWep
            With newObj
                .Enable = Me.Enable
                .UseKey = Me.UseKey
                ' The list comes from its own Copy rather than from sharing the reference, so
                ' edits to the copy's keys go to a different list object.
                .KeyList = Me.KeyList.Copy
            End With
            Copy = newObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "True" and "true" count as
                ' different; objInfo and both string fields must be non-Nothing for these calls to
                ' run.
                If Not Enable.Equals(.Enable) Then Return False
                If Not UseKey.Equals(.UseKey) Then Return False
                If Not KeyList.Equals(.KeyList) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Property"
        ''' <summary>WEP認証有効状態を取得</summary>
        ''' <value>WEP認証有効状態</value>
        ''' <returns>WEP認証有効状態</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>使用キーを設定</summary>
        ''' <value>使用キー</value>
        ''' <returns>使用キー</returns>
        Public Property UseKey() As String
            Get
                Return myUseKey
            End Get
            Set(ByVal Value As String)
                myUseKey = Value
            End Set
        End Property

        ''' <summary>キーリストを設定</summary>
        ''' <value>キーリスト</value>
        ''' <returns>キーリスト</returns>
        Public Property KeyList() As CKeyList
            Get
                Return myKeyList
            End Get
            Set(ByVal Value As CKeyList)
                myKeyList = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
