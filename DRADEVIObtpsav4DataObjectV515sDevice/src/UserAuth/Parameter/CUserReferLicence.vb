' Groups a user's reference licence restrictions into a level setting and a group setting, both
' created by the constructor. Copy, Equals and SetDefault delegate to the two parts in the same
' order, level first and then group. A copy therefore holds no objects shared with the original,
' and equality needs both parts to match.
Imports System.Xml
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    Public Class CUserReferLicence
        Private myReferLevelSetting As CUserReferLevelSetting
        Private myReferGroupSetting As CUserReferGroupSetting

        ''' <summary>
        ''' ログイン制限機能 - 参照ライセンスレベル設定情報
        ''' </summary>
        ''' <value>参照レベル設定情報</value>
        ''' <returns>参照レベル設定情報</returns>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return Me.myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                Me.myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ログイン制限機能 - 参照ライセンスグループ設定情報
        ''' </summary>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return Me.myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                Me.myReferGroupSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both parts exist from construction so that the delegating methods can call into
            ' them. Assigning Nothing through either property makes those calls throw
            ' NullReferenceException.
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CUserReferLicence

            Dim cpy As New CUserReferLicence

            With cpy
                .ReferLevelSetting = Me.ReferLevelSetting.Copy()
                .ReferGroupSetting = ReferGroupSetting.Copy()

            End With
            Return cpy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean

            With objInfo
                'レベル制限設定
                If Me.ReferLevelSetting.Equals(.ReferLevelSetting) <> True Then
                    Return False
                End If
                'グループ制限設定
                If Me.ReferGroupSetting.Equals(.ReferGroupSetting) <> True Then _
                    Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' デフォルト設定を行うメソッド 
        ''' </summary>
        Public Sub SetDefault()
            ' The group SetDefault appends defaulted groups to the existing list rather than
            ' replacing it.
            Me.myReferLevelSetting.SetDefault()
            Me.myReferGroupSetting.SetDefault()
        End Sub
    End Class

End Namespace
