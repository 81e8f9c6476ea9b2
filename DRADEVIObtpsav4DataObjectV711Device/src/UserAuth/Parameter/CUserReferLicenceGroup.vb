' Stores one viewing-group entry as a group number and an on/off switch kept as text, with copy,
' compare and reset helpers. Both fields start as "1" and "Off", the same values SetDefault
' restores. IsEnable gives a Boolean view of the Enable string and is excluded from XML, so only
' the string is serialized.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
  ''' <summary>
  ''' 閲覧グループ(ライセンス)を格納するクラス
  ''' </summary>
  <XmlType(TypeName:="ReferLicenceGroup")> _
  Public Class CUserReferLicenceGroup

    ''' <summary>
    ''' 閲覧グループ管理番号
    ''' </summary>
    Public Property ReferGroupNo() As String

    ''' <summary>
    ''' 閲覧グループ使用設定
    ''' </summary>
    Public Property Enable() As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
      MyBase.New()
      ReferGroupNo = "1"
      Enable = "Off"
    End Sub

    ''' <summary>
    ''' クラスコピー
    ''' </summary>
    ''' <returns>自分をコピーしたオブジェクト</returns>
    Public Function Copy() As CUserReferLicenceGroup
      Dim objNewInf As CUserReferLicenceGroup

      objNewInf = New CUserReferLicenceGroup
      With objNewInf
        .ReferGroupNo = Me.ReferGroupNo
        .Enable = Me.Enable
      End With

      Return objNewInf
    End Function

    ''' <summary>
    ''' クラス比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
      Equals = False

      With objInfo
        ' String.Equals is an ordinal, case-sensitive match, so "On" and "on" count as different.
        ' objInfo must not be Nothing.
        If Me.ReferGroupNo.Equals(.ReferGroupNo) = False Then Return False
        If Me.Enable.Equals(.Enable) = False Then Return False
      End With

      Return True
    End Function

    Public Sub SetDefault()
      Me.ReferGroupNo = "1"
      Me.Enable = "Off"
    End Sub

    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Only "Off" reads as disabled; any other value, such as "" or "On", yields True.
        If Me.Enable = "Off" Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        ' Writes back only "On" or "Off", so a value set here reads back unchanged through the
        ' getter.
        If value = True Then
          Me.Enable = "On"
        Else
          Me.Enable = "Off"
        End If
      End Set
    End Property
  End Class
End Namespace
