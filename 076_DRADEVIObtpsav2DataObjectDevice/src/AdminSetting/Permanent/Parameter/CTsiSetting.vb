' Holds one Tsi entry as seven string values, all empty on a new instance, that XmlSerializer
' reads and writes through the public properties under the namespace given by XmlType. Copy and
' Equals both walk the same seven properties in the same order. A property added to the class has
' to be added to both, or a copy will stop comparing equal to its source.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Tsi情報クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
  Public Class CTsiSetting
#Region "Protectedメンバー変数"
    ''' <summary>Tsiインデックス</summary>
    Private myIndex As String = ""

    ''' <summary>宛先種別</summary>
    Private myDestination As String = ""

    ''' <summary>Tsi情報[]</summary>
    Private myTsiInfo As String = ""

    ''' <summary>Boxナンバー</summary>
    Private myBoxNo As String = ""

    ''' <summary>Eメールアドレス</summary>
    Private myEmail As String = ""

    ''' <summary>短縮ナンバー</summary>
    Private myAbbrNo As String = ""

    ''' <summary>グループ短縮ナンバー</summary>
    Private myGroupAbbrNo As String = ""
#End Region

    ''' <summary>Tsiインデックス</summary>
    Public Property Index() As String
      Get
        Return Me.myIndex
      End Get
      Set(ByVal value As String)
        Me.myIndex = value
      End Set
    End Property

    ''' <summary>宛先種別</summary>
    Public Property Destination() As String
      Get
        Return Me.myDestination
      End Get
      Set(ByVal value As String)
        Me.myDestination = value
      End Set
    End Property

    ''' <summary>Tsi情報</summary>
    Public Property TsiInfo() As String
      Get
        Return Me.myTsiInfo
      End Get
      Set(ByVal value As String)
        Me.myTsiInfo = value
      End Set
    End Property

    ''' <summary>Boxナンバー</summary>
    Public Property BoxNo() As String
      Get
        Return Me.myBoxNo
      End Get
      Set(ByVal value As String)
        Me.myBoxNo = value
      End Set
    End Property

    ''' <summary>Eメールアドレス</summary>
    Public Property Email() As String
      Get
        Return Me.myEmail
      End Get
      Set(ByVal value As String)
        Me.myEmail = value
      End Set
    End Property

    ''' <summary>短縮ナンバー</summary>
    Public Property AbbrNo() As String
      Get
        Return Me.myAbbrNo
      End Get
      Set(ByVal value As String)
        Me.myAbbrNo = value
      End Set
    End Property

    ''' <summary>グループ短縮ナンバー</summary>
    Public Property GroupAbbrNo() As String
      Get
        Return Me.myGroupAbbrNo
      End Get
      Set(ByVal value As String)
        Me.myGroupAbbrNo = value
      End Set
    End Property


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 値のコピーを返す
    ''' </summary>
    ''' <returns>クラスのコピー</returns>
    Public Function Copy() As CTsiSetting
      ' Strings are immutable, so assigning each property gives the copy values that later changes
      ' to either object cannot affect.
      Dim retInfo As New CTsiSetting
      With retInfo
        .Index = Me.Index
        .Destination = Me.Destination
        .TsiInfo = Me.TsiInfo
        .BoxNo = Me.BoxNo
        .Email = Me.Email
        .AbbrNo = Me.AbbrNo
        .GroupAbbrNo = Me.GroupAbbrNo
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CTsiSetting) As Boolean
      ' Compares field by field with String.Equals, which is ordinal and case-sensitive, and
      ' returns False at the first mismatch, so "Abc" and "abc" in Email differ. objInfo must not
      ' be Nothing: the With block reads its members at once, and Nothing raises
      ' NullReferenceException, as does any property of Me that was set to Nothing. This method
      ' takes a CTsiSetting and does not override Object.Equals(Object), so list searches that use
      ' the Object overload still match by reference only.
      With objInfo
        If Not Me.Index.Equals(.Index) Then
          Return False
        End If
        If Not Me.Destination.Equals(.Destination) Then
          Return False
        End If
        If Not Me.TsiInfo.Equals(.TsiInfo) Then
          Return False
        End If
        If Not Me.BoxNo.Equals(.BoxNo) Then
          Return False
        End If
        If Not Me.Email.Equals(.Email) Then
          Return False
        End If
        If Not Me.AbbrNo.Equals(.AbbrNo) Then
          Return False
        End If
        If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then
          Return False
        End If
      End With
      ' Reached only when all seven pairs matched.
      Return True
    End Function
  End Class
End Namespace
