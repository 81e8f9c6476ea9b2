' Groups four filtering settings for XML serialization: an admission and a rejection object, and
' an IPv6 admission and rejection pair. Each is its own nested object. The class holds no plain
' values, and Copy and Equals hand each of the four objects to that object's own Copy or Equals,
' in the same order. Equality holds only when all four nested comparisons report equal.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' The XML type name is Filtering, not the class name. Renaming it changes the name XmlSerializer
''' writes and expects for this type.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="Filtering")> _
Public Class CIPFiltering
    Public Sub New()

    End Sub

#Region "プロパティ"

    ''' <summary>
    ''' Each setting starts as a new instance, so Copy and Equals have an object to call. If Nothing
    ''' is assigned through any setter, those calls raise NullReferenceException.
    ''' </summary>
    Private myAdmission As New Parameter.CAdmission
    ''' <summary>
    ''' アドミッション設定
    ''' </summary>
    ''' <value>アドミッション設定</value>
    ''' <returns>アドミッション設定</returns>
    ''' <remarks></remarks>
    Public Property Admission() As Parameter.CAdmission
        Set(ByVal Value As Parameter.CAdmission)
            myAdmission = Value
        End Set
        Get
            Return myAdmission
        End Get
    End Property

    Private myRejection As New Parameter.CRejection
    ''' <summary>
    ''' リジェクション設定
    ''' </summary>
    ''' <value>リジェクション設定</value>
    ''' <returns>リジェクション設定</returns>
    ''' <remarks></remarks>
    Public Property Rejection() As Parameter.CRejection
        Set(ByVal Value As Parameter.CRejection)
            myRejection = Value
        End Set
        Get
            Return myRejection
        End Get
    End Property


    Private myIPv6Admission As New Parameter.CIPv6Admission
    ''' <summary>
    ''' アドミッション設定
    ''' </summary>
    ''' <value>アドミッション設定</value>
    ''' <returns>アドミッション設定</returns>
    ''' <remarks></remarks>
    Public Property IPv6Admission() As Parameter.CIPv6Admission
        Set(ByVal Value As Parameter.CIPv6Admission)
            myIPv6Admission = Value
        End Set
        Get
            Return myIPv6Admission
        End Get
    End Property

    Private myIPv6Rejection As New Parameter.CIPv6Rejection
    ''' <summary>
    ''' リジェクション設定
    ''' </summary>
    ''' <value>リジェクション設定</value>
    ''' <returns>リジェクション設定</returns>
    ''' <remarks></remarks>
    Public Property IPv6Rejection() As Parameter.CIPv6Rejection
        Set(ByVal Value As Parameter.CIPv6Rejection)
            myIPv6Rejection = Value
        End Set
        Get
            Return myIPv6Rejection
        End Get
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CIPFiltering
        Dim ntwIPFiltering As New CIPFiltering
        With ntwIPFiltering
            ' Each nested setting is copied through its own Copy rather than by sharing
            ' references. Adding a fifth setting needs a line here and a line in Equals.
            .Admission = Admission.Copy
            .Rejection = Rejection.Copy
            .IPv6Admission = IPv6Admission.Copy
            .IPv6Rejection = IPv6Rejection.Copy
        End With
        Return ntwIPFiltering
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
        ' The four settings are checked in order, and the method returns False at the first one
        ' whose Equals reports a difference. A Nothing argument raises NullReferenceException.
        With objInfo
            If Not Admission.Equals(.Admission) Then Return False
            If Not Rejection.Equals(.Rejection) Then Return False
            If Not IPv6Admission.Equals(.IPv6Admission) Then Return False
            If Not IPv6Rejection.Equals(.IPv6Rejection) Then Return False
        End With
        Return True
    End Function

#End Region

End Class

End Namespace
