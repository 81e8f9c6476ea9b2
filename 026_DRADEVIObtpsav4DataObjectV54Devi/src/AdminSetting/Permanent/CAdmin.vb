' Holds an administrator's name, internal telephone number and mail address as three strings that
' each start empty. Copy builds a new instance field by field, and the typed Equals compares the
' three strings in turn and returns False at the first difference.
Namespace AdminSetting.Permanent
''' <summary>
''' 管理者設定項目クラス
''' </summary>
Public Class CAdmin

#Region "Properties"
    ''' <summary>
    ''' 管理者の名前
    ''' </summary>
    Private myName As String = ""
    ''' <summary>
    ''' The setter stores any value, including Nothing, but Equals calls Name.Equals on this
    ''' instance, so Name must not be Nothing when Equals runs.
    ''' </summary>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    ''' <summary>
    ''' 管理者の内線電話番号
    ''' </summary>
    Private myInternalTelephone As String = ""
    Public Property InternalTelephone() As String
        Get
            Return myInternalTelephone
        End Get
        Set(ByVal value As String)
            myInternalTelephone = value
        End Set
    End Property

    ''' <summary>
    ''' 管理者のメールアドレス
    ''' </summary>
    Private myAddress As String = ""
    Public Property Address() As String
        Get
            Return myAddress
        End Get
        Set(ByVal value As String)
            myAddress = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' コピーメソッド.
    ''' </summary>
    Public Function Copy() As CAdmin
        ' Strings cannot be changed in place, so later assignments to this instance's properties
        ' leave the copy's values as they were.
        Dim _Obj As New CAdmin
        With _Obj
            .Name = Me.Name
            .InternalTelephone = Me.InternalTelephone
            .Address = Me.Address
        End With
        Return _Obj
    End Function

    ''' <summary>
    ''' 比較メソッド.
    ''' </summary>
    ''' <param name="objInfo">比較する対象</param>
    Public Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean
        ' Overloads keeps Object.Equals(Object) usable beside this typed version. objInfo must not
        ' be Nothing, because every check reads its members. String.Equals is ordinal and
        ' case-sensitive, so "Admin" and "admin" differ.
        With objInfo
            If Not (Me.Name.Equals(.Name)) Then Return False
            If Not (Me.InternalTelephone.Equals(.InternalTelephone)) Then Return False
            If Not (Me.Address.Equals(.Address)) Then Return False
        End With
        ' Reached only when all three strings match.
        Return True
    End Function
#End Region
End Class
End Namespace
