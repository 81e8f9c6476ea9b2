' Holds the level-based viewing restriction as two strings, an On/Off flag and a level number,
' shaped for XML serialization. A new instance starts with the flag "On" and level "0", but
' SetDefault sets the flag to "Off". A freshly built object and one after SetDefault therefore do
' not compare equal. Copy and Equals cover the same two fields, and IsEnableReferLevel gives a
' Boolean view of the flag that is left out of serialization.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' [Class] 閲覧ユーザーレベル設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.UserAuth.Parameter")> Public Class CUserReferLevelSetting
        Private myEnableReferLevel As String
        ''' <summary>
        ''' Kept as text; nothing in this class parses it or checks it against a range.
        ''' </summary>
        Private myReferLevel As String

        ''' <summary>
        ''' 閲覧ユーザーレベル制限 [ prop ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableReferLevel() As String
            Get
                Return myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                myEnableReferLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' 閲覧できるユーザーレベル(No.0～21) [ prop ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferLevel() As String
            Get
                Return myReferLevel
            End Get
            Set(ByVal Value As String)
                myReferLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myEnableReferLevel = "On"
            myReferLevel = "0"
        End Sub

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferLevelSetting
            Dim objNew As New CUserReferLevelSetting
            With objNew
                .EnableReferLevel = Me.EnableReferLevel
                ' Both fields are immutable strings, so assigning them gives an independent copy.
                .ReferLevel = Me.ReferLevel
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            Dim objThat As CUserReferLevelSetting = objInfo

            ' Needs a non-Nothing objInfo with non-Nothing fields; the comparison is ordinal, so
            ' "0" and "00" count as different levels.
            If Me.EnableReferLevel.Equals(objThat.EnableReferLevel) = False Then Return False
            If Me.ReferLevel.Equals(objThat.ReferLevel) = False Then Return False

            Return True

        End Function


        ''' <summary>
        ''' 全てのプロパティに規定値をセットする。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Example: after New and then SetDefault, EnableReferLevel goes from "On" to "Off" and
            ' IsEnableReferLevel from True to False, while ReferLevel stays "0".
            myEnableReferLevel = "Off"
            myReferLevel = "0"
        End Sub

#Region "独自プロパティ(リソース)"

#End Region

        ''' <summary>
        ''' 閲覧ユーザーレベル制限 [ prop ]
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact text "Off" means disabled; "off", "" or Nothing all read as True.
                If myEnableReferLevel = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always stores either "On" or "Off", whatever text was there before.
                If Value = True Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property


    End Class

End Namespace
