' Pairs the IP filtering admission and rejection settings, each a nested object, and serializes
' them under the network namespace. Copy and Equals only delegate to the two nested objects,
' admission first.
Namespace AdminSetting.Network
''' <summary>
''' IPフィルタリング設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
Public Class CIPFiltering

    ''' <summary>
    ''' 管理しているが、使用は許可する
    ''' </summary>
    ''' <remarks></remarks>
    Private myAdmission As New Parameter.CAdmission
    Public Property Admission() As Parameter.CAdmission
        Get
            Return Me.myAdmission
        End Get
        Set(ByVal value As Parameter.CAdmission)
            Me.myAdmission = value
        End Set
    End Property
    ''' <summary>
    ''' 管理するが、使用は許可しない
    ''' </summary>
    ''' <remarks></remarks>
    Private myRejection As New Parameter.CRejection
    Public Property Rejection() As Parameter.CRejection
        Get
            Return Me.myRejection
        End Get
        Set(ByVal value As Parameter.CRejection)
            Me.myRejection = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CIPFiltering
        ' The instances created by the new object's field initializers are overwritten here with
        ' copies of this object's admission and rejection settings.
        Dim newObj As New CIPFiltering
        With newObj
            .Admission = Me.Admission.Copy
            .Rejection = Me.Rejection.Copy
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
        ' Equal only when both nested objects report equal. A Nothing argument throws
        ' NullReferenceException when the With block reads its members.
        With objInfo
            If Not Me.Admission.Equals(.Admission) Then
                Return False
            ElseIf Not Me.Rejection.Equals(.Rejection) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

End Class
End Namespace
