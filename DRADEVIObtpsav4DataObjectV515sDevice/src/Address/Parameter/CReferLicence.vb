' Stores three reference-licence settings as strings under the XML type name ReferLicence: which
' mode is used, a group number and a possible level. The public constants supply the mode words
' and the default group and level. Both the constructor and SetDefault load the same set: "Level",
' "1" and "0". Copy clones the strings, and Equals compares them case-sensitively in declaration
' order.
#Region " Option, Import "

Option Explicit On
Option Strict On

#End Region

Namespace Address.Parameter
''' <summary>
''' CReferLicence クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="ReferLicence")> _
Public Class CReferLicence

#Region "定数"

    ''' <summary>
    ''' Mode words are matched by exact text in Equals, so a stored "level" would not equal a value
    ''' set from this constant.
    ''' </summary>
    Public Const ComUseReferLicenceLevel As String = "Level"
    Public Const ComUseReferLicenceGroup As String = "Group"

    ''' <summary>
    ''' Default text for ReferGroupNo, kept as a string like the field it fills.
    ''' </summary>
    Public Const ComReferGroupNoDef As String = "1"
    Public Const ComReferPossibleLevelDef As String = "0" '"0"(Default)-"99" 

#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' Holds a mode word; the setter accepts any string without checking it against the constants.
    ''' </summary>
    Private myUseReferLicence As String
    Private myReferGroupNo As String
    ''' <summary>
    ''' Kept as text; the setter does not enforce the range noted on the default constant.
    ''' </summary>
    Private myReferPossibleLevel As String

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UseReferLicence() As String
        Get
            Return Me.myUseReferLicence
        End Get
        Set(ByVal Value As String)
            Me.myUseReferLicence = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReferGroupNo() As String
        Get
            Return Me.myReferGroupNo
        End Get
        Set(ByVal Value As String)
            Me.myReferGroupNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReferPossibleLevel() As String
        Get
            Return Me.myReferPossibleLevel
        End Get
        Set(ByVal Value As String)
            Me.myReferPossibleLevel = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Starts in the Level mode with group "1" and level "0", the same values SetDefault loads.
        Me.myUseReferLicence = CReferLicence.ComUseReferLicenceLevel    'だめ
        Me.myReferGroupNo = ComReferGroupNoDef   'だめ
        Me.myReferPossibleLevel = ComReferPossibleLevelDef   'だめ
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CReferLicence
        ' New already applies the defaults, but every field is overwritten so the copy matches
        ' this object exactly.
        Dim retInfo As New CReferLicence

        With retInfo
            .UseReferLicence = Me.UseReferLicence
            .ReferGroupNo = Me.ReferGroupNo
            .ReferPossibleLevel = Me.ReferPossibleLevel
        End With

        Return retInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CReferLicence) As Boolean
        ' objInfo must not be Nothing; comparison is ordinal, so "01" and "1" are different group
        ' numbers.
        With objInfo
            '単体プロパティの比較
            If Not Me.UseReferLicence.Equals(.UseReferLicence) Then Return False
            If Not Me.ReferGroupNo.Equals(.ReferGroupNo) Then Return False
            If Not Me.ReferPossibleLevel.Equals(.ReferPossibleLevel) Then Return False

        End With

        Return True

    End Function

    ''' <summary>
    ''' デフォルト値を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDefault()
        ' Same three values as the constructor, so after this call Equals against a new instance
        ' returns True.
        Me.myUseReferLicence = CReferLicence.ComUseReferLicenceLevel    'だめ
        Me.myReferGroupNo = ComReferGroupNoDef   'だめ
        Me.myReferPossibleLevel = ComReferPossibleLevelDef   'だめ
    End Sub


#End Region

#Region "非表示"

#End Region

End Class
End Namespace
