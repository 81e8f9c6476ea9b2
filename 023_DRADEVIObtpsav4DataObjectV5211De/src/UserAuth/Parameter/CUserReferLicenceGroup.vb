' Holds one group entry, a group number and an enable switch, both as text, serialized as
' ReferLicenceGroup, with IsEnable as the Boolean view of the switch. The constructor and
' SetDefault give number "1" and "Off". Copy and Equals cover both fields.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
#Region "UserReferLicenceGroup"

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' ユーザの所属グループの情報
    '''  (XML対応) </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' [WZYF01058] 2007.12.06
    '''    TM置き換えによる動作確認対応
    ''' </history>
    ''' -----------------------------------------------------------------------
    <XmlType(TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup
        ''' <summary>
        ''' The group number is kept as text. The collection's GetItemByIndex matches it by string
        ''' equality, so "01" and "1" are different groups.
        ''' </summary>
        Private myReferGroupNo As String
        Private myEnable As String
        ' 所属グループの番号
        ' 省略時は"1"の扱い

        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property
        ' 所属グループが有効な場合は"On"、無効な場合は"Off";
        ' UIの"1-20の内どれかをチェックした"かどうかで有効かどうか判断する.
        ' "Off"であっても読み込みおよび書き込みは行なう.
        ' 省略時は"Off"の扱い

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

#Region "コンストラクタ"
        Public Sub New()
            ' 所属グループの番号
            ' 省略時は"1"の扱い
            myReferGroupNo = "1"

            ' 所属グループが有効な場合は"On"、無効な場合は"Off";
            ' UIの"1-20の内どれかをチェックした"かどうかで有効かどうか判断する.
            ' "Off"であっても読み込みおよび書き込みは行なう.
            ' 省略時は"Off"の扱い
            myEnable = "Off"
        End Sub

#End Region

#Region "Copy"
        Public Function Copy() As CUserReferLicenceGroup
            Dim objInfo As New CUserReferLicenceGroup
            With objInfo
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With
            Return objInfo
        End Function

#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                ' Exact, case-sensitive comparison of both strings, number first; any difference
                ' returns False.
                If Not Me.ReferGroupNo.Equals(.ReferGroupNo) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Default"
        Public Sub SetDefault()
            ' Uses the same values as the constructor, so a reset entry compares Equal to a new
            ' one.
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

#End Region

#Region "Tools"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads as disabled; "off" or "" reads as enabled.
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so a value set through IsEnable reads back unchanged.
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

#End Region

    End Class

#End Region
End Namespace
