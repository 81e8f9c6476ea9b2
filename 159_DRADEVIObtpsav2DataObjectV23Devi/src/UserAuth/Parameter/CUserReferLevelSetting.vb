' Stores the reference-level restriction as an "On"/"Off" text flag plus a level held as text, for
' XML serialization under the V23 UserAuth.Parameter namespace. A new instance takes its values
' from the field initializers, "On" and "0", while SetDefault writes "Off" and "0". A freshly
' built object and a reset one are therefore not equal under Equals. Copy and Equals work member
' by member on the two strings, and IsEnableReferLevel is an XmlIgnore Boolean view of the flag.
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
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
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
            ' The new instance starts at "On"/"0" from its initializers; the next lines overwrite
            ' both values.
            retObj = New CUserReferLevelSetting()
            With retObj
                .EnableReferLevel = Me.EnableReferLevel
                .ReferLevel = Me.ReferLevel
            End With
            ' Assigning to the function name sets the return value, and the function ends right
            ' after.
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

            ' Member access on objInfo throws when it is Nothing; both fields are compared
            ' ordinally and case-sensitively.
            With objInfo
                If Not Me.EnableReferLevel.Equals(.EnableReferLevel) Then
                    Return False
                End If
                ' The level is compared as text, so "0" and "00" are unequal even though they name
                ' the same number.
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
            ' Writes "Off", unlike the "On" initializer used at construction.
            Me.myEnableReferLevel = "Off"
            Me.myReferLevel = "0"
        End Sub


        ''' <summary>
        ''' 参照範囲設定の状態
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact text "Off" gives False; any other text, such as "off", reads as
                ' True.
                If Me.myEnableReferLevel = "Off" Then Return False
                'Onの場合はTrueを返す
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' The setter only ever writes the two canonical values.
                If Value = True Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property


    End Class
End Namespace
