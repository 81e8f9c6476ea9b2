' Holds a user's viewing licence as a level setting plus a group setting, and gives it copy,
' compare and reset operations, each of which forwards to the same-named method of both children
' in turn.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
  ''' <summary>
  ''' 閲覧権限(ライセンス)を格納するクラス
  ''' </summary>
  Public Class CUserReferLicence

    ''' <summary>
    ''' 閲覧レベル(オプション)
    ''' </summary>
    Public Property ReferLevelSetting() As CUserReferLevelSetting

    ''' <summary>
    ''' 閲覧グループ(オプション)
    ''' </summary>
    Public Property ReferGroupSetting() As CUserReferGroupSetting

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
      MyBase.New()
      ' Both children are created up front because Copy, Equals and SetDefault call into them
      ' without checking for Nothing.
      ReferLevelSetting = New CUserReferLevelSetting
      ReferGroupSetting = New CUserReferGroupSetting
    End Sub

    ''' <summary>
    ''' クラスコピー
    ''' </summary>
    ''' <returns>自分をコピーしたオブジェクト</returns>
    Public Function Copy() As CUserReferLicence
      Dim objNewInf As CUserReferLicence

      objNewInf = New CUserReferLicence
      With objNewInf
        .ReferLevelSetting = Me.ReferLevelSetting.Copy
        .ReferGroupSetting = Me.ReferGroupSetting.Copy
      End With

      Return objNewInf
    End Function

    ''' <summary>
    ''' クラス比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
      Equals = False

      ' objInfo must not be Nothing. The level setting is compared first, and a mismatch there
      ' returns False without looking at the group setting.
      With objInfo
        If Me.ReferLevelSetting.Equals(.ReferLevelSetting) = False Then Return False
        If Me.ReferGroupSetting.Equals(.ReferGroupSetting) = False Then Return False
      End With

      Return True

    End Function

    Public Sub SetDefault()
      ' Resets the existing child objects in place rather than replacing them with new instances.
      Me.ReferLevelSetting.SetDefault()
      Me.ReferGroupSetting.SetDefault()
    End Sub

  End Class
End Namespace
