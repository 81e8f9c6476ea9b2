' Holds one IPv4 address range as two plain strings, a start and an end, and does not parse or
' validate them. CAddressRange keeps one instance for each entry. It copies that instance in its
' own Copy and compares it in Equals when the address type is IPv4. When resetting, it replaces
' the instance with the new object that SetDefault returns.
Namespace AdminSetting.Network.Parameter
''' -----------------------------------------------------------------------------
''' Class    : Device.AdminSetting.Network.Parameter.CIPv4Address
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' IP/MAC Addressクラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(TypeName:="IPv4Address")> _
Public Class CIPv4Address
    Private myEndAddress As String
    Public Property EndAddress() As String
        Get
            Return Me.myEndAddress
        End Get
        Set(ByVal Value As String)
            Me.myEndAddress = Value
        End Set
    End Property

    Private myStartAddress As String
    Public Property StartAddress() As String
        Get
            Return Me.myStartAddress
        End Get
        Set(ByVal value As String)
            Me.myStartAddress = value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Both ends start as empty strings, so Equals, GetAddresss and the string comparisons in
        ' CAddressRange can call methods on them without a Nothing check.
        Me.myEndAddress = ""
        Me.myStartAddress = ""
    End Sub

    ''' <summary>
    ''' インスタンスの複製を作成します
    ''' </summary>
    ''' <returns>複製されたインスタンス</returns>
    ''' <remarks>
    ''' インスタンスの複製を作成します。
    ''' </remarks>
    Public Function Copy() As CIPv4Address
        ' A fresh instance is built, so the copy shares no object with the original; the two
        ' strings are immutable, so assigning them is enough.
        Dim aIpv4address As New CIPv4Address

        aIpv4address.EndAddress = Me.EndAddress
        aIpv4address.StartAddress = Me.StartAddress

        Return aIpv4address
    End Function

    ''' <summary>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">このクラスのインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CIPv4Address) As Boolean
        With objInfo
            If Not Me.EndAddress.Equals(.EndAddress) Then
                Return False
            ElseIf Not Me.StartAddress.Equals(.StartAddress) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' エラーであるか調べる
    ''' </summary>
    ''' <returns>エラーである場合：True; それ以外:False</returns>
    ''' <remarks>
    ''' エラーであるか調べる
    ''' </remarks>
    Public Function IsError() As Boolean
        ' The range carries no error state of its own, so this reports False whatever the
        ' addresses hold.
        Return False
    End Function

    ''' <summary>
    ''' データを削除する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearData()
        Me.EndAddress = ""
        Me.StartAddress = ""
    End Sub

    ''' <summary>
    ''' デフォルト状態のデータを返す
    ''' </summary>
    ''' <returns>デフォルト状態のデータ</returns>
    ''' <remarks></remarks>
    Public Function SetDefault() As CIPv4Address
        ' Returns a new default instance instead of resetting this one, so callers must assign the
        ' result, as CAddressRange.SetDefault does.
        Dim addr As New CIPv4Address
        addr.EndAddress = ""
        addr.StartAddress = ""
        Return addr
    End Function


    ''' <summary>
    ''' アドレスを取得する
    ''' </summary>
    ''' <returns>アドレスを取得</returns>
    Public Function GetAddresss() As String
        Return Me.StartAddress.ToString + "-" + Me.EndAddress.ToString
    End Function
End Class
End Namespace

Namespace AdminSetting.Network

End Namespace
