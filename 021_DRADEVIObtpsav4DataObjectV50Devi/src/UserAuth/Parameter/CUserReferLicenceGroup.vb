' Holds a reference group number and an enable flag kept as the text "On" or "Off", and XML
' serialization writes the pair under the type name ReferLicenceGroup. The constructor and
' SetDefault set the same starting values, Copy and Equals work on both strings, and IsEnable
' exposes the flag as a Boolean that is not serialized.
Namespace UserAuth.Parameter
<System.Xml.Serialization.XmlType(TypeName:="ReferLicenceGroup")> _
Public Class CUserReferLicenceGroup

#Region "メンバー"
    ''' <summary>
    ''' 参照グループ番号
    ''' </summary>
    ''' <remarks></remarks>
    Private myReferGroupNo As String

    ''' <summary>
    ''' 有効／無効
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' 参照グループ番号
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
    ''' 有効／無効 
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
#End Region

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()
        ' A new instance starts at group "1" and "Off"; SetDefault repeats these values, so change
        ' both places together.
        myReferGroupNo = "1"
        myEnable = "Off"
    End Sub
#End Region

#Region "メソッド"
    ''' <summary>
    ''' オブジェクト複製メソッド(自クラスを返却)
    ''' </summary>
    ''' <returns>自オブジェクトの複製</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CUserReferLicenceGroup
        Dim retObj As New CUserReferLicenceGroup
        With retObj
            .ReferGroupNo = Me.ReferGroupNo
            .Enable = Me.Enable
        End With
        Copy = retObj
    End Function

    ''' <summary>
    ''' オブジェクト内容比較メソッド
    ''' </summary>
    ''' <returns>True:等しい、False:等しくない</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
        With objInfo
            ' String.Equals is ordinal, so "on" and "On" count as different even though IsEnable
            ' reads True for both; a Nothing argument, or a Nothing ReferGroupNo on this instance,
            ' throws NullReferenceException.
            If Me.ReferGroupNo.Equals(.ReferGroupNo) = False Then Return False

            If Me.Enable.Equals(.Enable) = False Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' datagridview用 デフォルトにも使いあまり奨められた処理ではないが・・
    ''' </summary>
    Public Sub SetDefault()
        myReferGroupNo = "1"
        myEnable = "Off"
    End Sub

    ''' <summary>
    ''' XmlIgnore keeps this Boolean out of the XML, so only the Enable string is written and read
    ''' back.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property IsEnable() As Boolean
        Get
            ' Only a value equal to "Off" reads False; anything else, such as "On", "1" or
            ' Nothing, reads True.
            If myEnable = "Off" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter stores only "On" or "Off", but Enable and XML input can still hold other
            ' text that the getter reports as True.
            If value Then
                myEnable = "On"
            Else
                myEnable = "Off"
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
