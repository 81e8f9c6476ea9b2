' Describes one user group entry, made of a group number and an On/Off enable flag, both held as
' strings for XML serialization. New and SetDefault produce the same state, group "1" and flag
' "Off", so a new instance equals one that has been reset. Copy and Equals cover both fields.
' IsEnable is a Boolean view of the flag that serialization ignores.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' [Class] ユーザーグループ毎の閲覧制限設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.UserAuth.Parameter")> Public Class CUserReferLicenceGroup

        ''' <summary>
        ''' Kept as text with no range or format check; Equals compares it ordinally, so "1" and
        ''' "01" differ.
        ''' </summary>
        Private myReferGroupNo As String
        Private myEnable As String

        ''' <summary>
        ''' ユーザーグループNo [ prop ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザーグループ有効/無効 [ prop ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myReferGroupNo = "1"
            ' Same values as SetDefault, so both starting states match and compare equal.
            myEnable = "Off"
        End Sub


        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferLicenceGroup
            Dim objNew As New CUserReferLicenceGroup
            With objNew
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            Dim objThat As CUserReferLicenceGroup = objInfo

            ' The group number is checked before the flag; objInfo and both of its fields must be
            ' non-Nothing.
            If Me.ReferGroupNo.Equals(objThat.ReferGroupNo) = False Then Return False
            If Me.Enable.Equals(objThat.Enable) = False Then Return False

            Return True

        End Function


        ''' <summary>
        ''' 全てのプロパティに規定値をセットする。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>
        ''' ユーザーグループ有効/無効 [ prop ]
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Example: Enable "Off" gives False, while "On", "off", "" or Nothing all give
                ' True, since only the exact text "Off" counts as disabled.
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always stores "On" or "Off", whatever text was there before.
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property


    End Class
End Namespace
