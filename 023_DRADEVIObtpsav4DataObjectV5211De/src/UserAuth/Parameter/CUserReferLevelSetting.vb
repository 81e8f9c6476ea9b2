' Holds a user's reference-level switch and level as strings, serialized as ReferLevelSetting,
' with IsEnableReferLevel as a Boolean view of the switch. Copy and Equals cover both strings.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
#Region "参照レベルを参照する制限情報"
    <XmlType(TypeName:="ReferLevelSetting")> _
    Public Class CUserReferLevelSetting

        Private myEnableReferLevel As String
        Private myReferLevel As String
        ' 参照レベルを制御に用いる場合 "On"
        ' そうでない場合"Off"
        ' デフォルトは"Off"
        Public Property EnableReferLevel() As String
            Get
                Return myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                myEnableReferLevel = Value
            End Set
        End Property
        ' ユーザに設定されている参照レベル
        ' デフォルトは"0"
        Public Property ReferLevel() As String
            Get
                Return myReferLevel
            End Get
            Set(ByVal Value As String)
                myReferLevel = Value
            End Set
        End Property

#Region "コンストラクタ"
        ''' <summary>
        ''' A new object starts with the switch "On", whereas SetDefault sets "Off". A freshly built
        ''' object and one after SetDefault therefore do not compare Equal, and IsEnableReferLevel
        ''' returns True for the first and False for the second.
        ''' </summary>
        Public Sub New()

            ' 参照レベルを制御に用いる場合 "On"
            ' そうでない場合"Off"
            myEnableReferLevel = "On"
            ' ユーザに設定されている参照レベル
            ' デフォルトは"0"
            myReferLevel = "0"
        End Sub

#End Region

#Region "Copy"
        Public Function Copy() As CUserReferLevelSetting
            Dim objInfo As CUserReferLevelSetting
            objInfo = New CUserReferLevelSetting
            With objInfo
                .EnableReferLevel = Me.EnableReferLevel
                .ReferLevel = Me.ReferLevel
            End With
            Return objInfo
        End Function

#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            With objInfo
                ' Both strings are compared exactly and case-sensitively, so level "0" and level
                ' "00" differ even though they name the same number.
                If Not Me.EnableReferLevel.Equals(.EnableReferLevel) Then Return False
                If Not Me.ReferLevel.Equals(.ReferLevel) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Default"
        Public Sub SetDefault()
            myEnableReferLevel = "Off"
            myReferLevel = "0"
        End Sub

#End Region

#Region "Tools"
        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact text "Off" gives False, and the setter writes only "On" or "Off".
                If myEnableReferLevel = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property

#End Region

    End Class
#End Region

End Namespace
