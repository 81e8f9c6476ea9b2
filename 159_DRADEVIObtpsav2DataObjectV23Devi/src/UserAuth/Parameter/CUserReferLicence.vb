' Combines a reference-level setting and a viewing-group setting into one XML-serializable node
' under the V23 UserAuth.Parameter namespace. Field initializers create both children. Copy,
' Equals and SetDefault each forward to the matching method on the two children in turn, so every
' rule about flags or defaults lives in those child classes. If a setter replaces a child with
' Nothing, all three of those methods throw.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml

Namespace UserAuth.Parameter
    ''' <summary>
    ''' ライセンス機能
    ''' </summary>
    ''' <remarks>
    ''' UserAuth/Parameter/ReferLicence/LicenceType
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CUserReferLicence

        ''' <summary>
        ''' 設定
        ''' </summary>
        Private myReferLevelSetting As CUserReferLevelSetting = New CUserReferLevelSetting()

        ''' <summary>
        ''' 設定
        ''' </summary>
        ''' <remarks>
        ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferLevelSetting
        ''' </remarks>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return Me.myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                Me.myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証グループ※
        ''' </summary>
        Private myReferGroupSetting As CUserReferGroupSetting = New CUserReferGroupSetting()

        ''' <summary>
        ''' 認証グループ※
        ''' </summary>
        ''' <remarks>
        ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferGroupSetting
        ''' </remarks>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return Me.myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                Me.myReferGroupSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>クラス情報</returns>
        Public Function Copy() As CUserReferLicence
            Dim retObj As CUserReferLicence

            retObj = New CUserReferLicence()
            With retObj
                ' Each child is duplicated through its own Copy, which builds a new object, so the
                ' copy shares no child instance with this one.
                .ReferLevelSetting = Me.ReferLevelSetting.Copy()
                .ReferGroupSetting = Me.ReferGroupSetting.Copy()
            End With


            Copy = retObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">等価比較対象</param>
        ''' <returns>等価比較結果
        ''' True:等価　False:等価出ない
        ''' </returns>
        Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean

            With objInfo
                ' Comparison stops at the first child that differs; the level child is checked
                ' before the group child.
                If Not Me.ReferLevelSetting.Equals(.ReferLevelSetting) Then
                    Return False
                End If
                If Not Me.ReferGroupSetting.Equals(.ReferGroupSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Getデフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            ' Resets both children in place, so a level flag that started as "On" at construction
            ' becomes "Off" here.
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub
    End Class
End Namespace
