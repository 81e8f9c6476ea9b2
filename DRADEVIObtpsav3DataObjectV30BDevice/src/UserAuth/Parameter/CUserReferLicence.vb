' Holds a user's reference-licence settings as XML-serializable objects. CUserReferLicence owns
' one CUserReferLevelSetting and one CUserReferGroupSetting. CUserReferLicenceGroup holds one
' group number with its on/off flag. The two leaf classes keep their values as strings such as
' "On"/"Off" and "0"/"1", and each adds a Boolean view that is left out of XML. Copy builds a new
' instance, Equals compares field by field and stops at the first mismatch, and SetDefault resets
' the existing fields in place.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml


Namespace UserAuth.Parameter

    ''' <summary>
    ''' ライセンス設定
    ''' </summary>
    ''' <remarks>
    ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferLevelSetting
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CUserReferLevelSetting
        ''' <summary>
        ''' 参照可能レベル設定
        ''' </summary>
        Private myEnableReferLevel As String = "On"

        ''' <summary>
        ''' 参照可能レベル設定
        ''' </summary>
        ''' <remarks>
        ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferLevelSetting/EnableReferLevel
        ''' </remarks>
        Public Property EnableReferLevel() As String
            Get
                Return Me.myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                ' Any string is stored as given; IsEnableReferLevel reads every value other than
                ' exactly "Off" as enabled.
                Me.myEnableReferLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' レベル
        ''' </summary>
        Private myReferLevel As String = "0"

        ''' <summary>
        ''' レベル
        ''' </summary>
        ''' <remarks>
        ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferLevelSetting/ReferLevel
        ''' </remarks>
        Public Property ReferLevel() As String
            Get
                Return Me.myReferLevel
            End Get
            Set(ByVal Value As String)
                ' The level is stored as unchecked text, and Equals compares it as a string, so
                ' "0" and "00" count as different.
                Me.myReferLevel = Value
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
        Public Function Copy() As CUserReferLevelSetting
            Dim retObj As CUserReferLevelSetting
            ' The copy gets the same two strings; strings can't be changed in place, so sharing
            ' them leaves the source and the copy independent.
            retObj = New CUserReferLevelSetting()
            With retObj
                .EnableReferLevel = Me.EnableReferLevel
                .ReferLevel = Me.ReferLevel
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
        Public Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean

            ' objInfo must not be Nothing, since its members are read at once. Both fields must
            ' match by ordinal, case-sensitive comparison, so "On" and "on" differ even though
            ' IsEnableReferLevel reads both as True.
            With objInfo
                If Not Me.EnableReferLevel.Equals(.EnableReferLevel) Then
                    Return False
                End If
                If Not Me.ReferLevel.Equals(.ReferLevel) Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' Getデフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            ' Resets to disabled with level "0". A new instance starts at "On" instead, so calling
            ' this right after New still changes the object.
            Me.myEnableReferLevel = "Off"
            Me.myReferLevel = "0"
        End Sub


        ''' <summary>
        ''' 参照範囲設定の状態
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact string "Off" reads as False; "On", "off", "" or any other text
                ' reads as True. The XmlIgnore attribute keeps this Boolean view out of XML, so
                ' only EnableReferLevel is serialized.
                If Me.myEnableReferLevel = "Off" Then Return False
                'Onの場合はTrueを返す
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' A write stores only the two canonical strings, so reading right after a write
                ' returns the same Boolean.
                If Value = True Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property


    End Class

    ''' <summary>
    ''' ライセンス機能
    ''' </summary>
    ''' <remarks>
    ''' UserAuth/Parameter/ReferLicence/LicenceType
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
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
                ' The setter accepts any instance, including Nothing. Copy, Equals and SetDefault
                ' call straight into this child, so it must hold an instance before they run.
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
                ' Children are copied through their own Copy methods rather than assigned, so the
                ' new licence doesn't reuse the source's level-setting object.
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

            ' objInfo must not be Nothing. The level setting is compared before the group setting,
            ' and the first mismatch returns at once.
            With objInfo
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
            ' Resets the existing children in place rather than replacing them, so references that
            ' callers already hold see the defaults.
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub
    End Class

    ''' <summary>
    ''' 認証グループ※
    ''' </summary>
    ''' <remarks>
    ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferGroupSetting/GroupList/ReferLicenceGroup
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CUserReferLicenceGroup

        ''' <summary>
        ''' The group number defaults to "1" and stays a string; SetDefault restores the same "1".
        ''' </summary>
        Private myReferGroupNo As String = "1"

        ''' <summary>
        ''' 認証グループ番号※
        ''' </summary>
        ''' <remarks>
        ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferGroupSetting/GroupList/ReferLicenceGroup/ReferGroupNo
        ''' </remarks>
        Public Property ReferGroupNo() As String
            Get
                Return Me.myReferGroupNo
            End Get
            Set(ByVal Value As String)
                Me.myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the level setting's flag, this one starts as "Off" both on construction and after
        ''' SetDefault.
        ''' </summary>
        Private myEnable As String = "Off"

        ''' <summary>
        ''' 有効
        ''' </summary>
        ''' <remarks>
        ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferGroupSetting/GroupList/ReferLicenceGroup/Enable
        ''' </remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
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
        Public Function Copy() As CUserReferLicenceGroup
            Dim retObj As CUserReferLicenceGroup

            retObj = New CUserReferLicenceGroup()

            With retObj
                ' Both strings go into a fresh group object, so later writes to either object
                ' don't affect the other.
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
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
        Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean

            ' objInfo must not be Nothing; the group number and the flag must both match exactly
            ' as strings.
            With objInfo
                If Not Me.ReferGroupNo.Equals(.ReferGroupNo) Then
                    Return False
                End If
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            Return True
        End Function


        ''' <summary>
        ''' Setデフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>
        ''' 有効
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsEnableReferLevel: only exactly "Off" is False, and XmlIgnore
                ' keeps this view out of XML.
                If Me.myEnable = "Off" Then Return False
                'Onの場合はTrueを返す
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Stores only "On" or "Off", whatever text was there before.
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
