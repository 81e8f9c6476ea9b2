' Groups the IP filtering settings, serialized as the XML type Filtering, into four child objects:
' admission and rejection lists for IPv4 and for IPv6. The class adds no logic beyond carrying
' these children. Copy and Equals forward to each child's own Copy and Equals in the fixed order
' IPv4 admission, IPv4 rejection, IPv6 admission, IPv6 rejection. The constructor replaces the
' children the field initializers already created, so every new instance starts with four
' non-Nothing children, including one built by XmlSerializer through the parameterless
' constructor.
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' IPフィルタリング設定情報
    ''' </summary>
    <XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレス(IPv4)許容
        ''' </summary>
        Private myAdmission As New CAdmission
        ''' <summary>
        ''' IPアドレス(IPv4)拒否
        ''' </summary>
        Private myRejection As New CRejection
        ''' <summary>
        ''' IPアドレス(IPv6)許容
        ''' </summary>
        Private myIPv6Admission As New CIPv6Admission
        ''' <summary>
        ''' IPアドレス(IPv6)拒否
        ''' </summary>
        Private myIPv6Rejection As New CIPv6Rejection


        '   Propertyの定義 
        ''' <summary>
        ''' IPアドレス(IPv4)許容
        ''' </summary>
        Public Property Admission() As CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal value As CAdmission)
                ' These setters store the given reference as is, so the caller and this object
                ' then share it. Copy and Equals dereference all four children, so none may be set
                ' to Nothing.
                myAdmission = value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレス(IPv4)拒否
        ''' </summary>
        Public Property Rejection() As CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal value As CRejection)
                myRejection = value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレス(IPv6)許容
        ''' </summary>
        Public Property IPv6Admission() As CIPv6Admission
            Get
                Return myIPv6Admission
            End Get
            Set(ByVal value As CIPv6Admission)
                myIPv6Admission = value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレス(IPv6)拒否
        ''' </summary>
        Public Property IPv6Rejection() As CIPv6Rejection
            Get
                Return myIPv6Rejection
            End Get
            Set(ByVal value As CIPv6Rejection)
                myIPv6Rejection = value
            End Set
        End Property

        ''' <summary>
        ''' Overloadsコンストラクタ
        ''' </summary>
        Public Sub New()
            'IPアドレス(IPv4)許容
            myAdmission = New CAdmission
            'IPアドレス(IPv4)拒否
            myRejection = New CRejection
            'IPアドレス(IPv6)許容
            myIPv6Admission = New CIPv6Admission
            'IPアドレス(IPv6)拒否
            myIPv6Rejection = New CIPv6Rejection
        End Sub

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CIPFilteringインスタンス</returns>
        Public Function Copy() As CIPFiltering
            ' Each child of the new instance is the result of the source child's Copy rather than
            ' the source reference itself. Later edits to the copy's lists therefore go to the
            ' objects those Copy calls returned.
            Dim neworg As New CIPFiltering
            With neworg
                .Admission = Me.Admission.Copy
                .Rejection = Me.Rejection.Copy
                .IPv6Admission = Me.IPv6Admission.Copy
                .IPv6Rejection = Me.IPv6Rejection.Copy

            End With
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' Stops at the first child whose Equals returns False. For example, if only the IPv6
            ' rejection lists differ, the first three checks pass and the fourth returns False.
            ' objInfo must not be Nothing.
            With objInfo
                'IPアドレス(IPv4)許容
                If Not Me.Admission.Equals(.Admission) Then
                    Return False
                End If
                ' IPアドレス(IPv4)拒否
                If Not Me.Rejection.Equals(.Rejection) Then
                    Return False
                End If

                'IPアドレス(IPv6)許容
                If Not Me.IPv6Admission.Equals(.IPv6Admission) Then
                    Return False
                End If
                ' IPアドレス(IPv6)拒否
                If Not Me.IPv6Rejection.Equals(.IPv6Rejection) Then
                    Return False
                End If
            End With

            ' All four child pairs matched.
            Return True
        End Function

    End Class

End Namespace
