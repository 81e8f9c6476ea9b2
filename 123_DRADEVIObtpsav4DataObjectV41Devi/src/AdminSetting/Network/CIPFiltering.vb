' Groups an admission part and a rejection part, serialized under the type name Filtering, which
' differs from the class name. The class holds no text of its own: Copy and Equals pass straight
' through to the Copy and Equals of the two parts.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering

#Region "メンバー変数"
        ''' <summary>
        ''' Both parts are created with the instance, so Copy and Equals meet no Nothing part unless
        ''' a setter assigns one.
        ''' </summary>
        Private myAdmission As CAdmission = New CAdmission
        Private myRejection As CRejection = New CRejection

#End Region

#Region "プロパティ"

        Public Property Admission() As CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal value As CAdmission)
                myAdmission = value
            End Set
        End Property

        Public Property Rejection() As CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal value As CRejection)
                myRejection = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary> 
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "機能"

        ''' <summary>
        ''' CIPFiltering クラスのインスタンスと同じ情報をもつ、別のCIPFilteringクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CIPFiltering クラスのインスタンス</returns>
        Public Function Copy() As CIPFiltering

            Dim objInstance As New CIPFiltering
            With objInstance
                ' 情報を取得
                .Admission = Admission.Copy()
                ' Rejection is copied after Admission. If either Copy throws, no partial copy is
                ' returned.
                .Rejection = Rejection.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCIPFilteringクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCIPFilteringクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean

            With objInfo
                ' objInfo must not be Nothing. Rejection is compared only when the two admission
                ' parts are equal.
                If Not Admission.Equals(.Admission) Then
                    Return False
                End If
                If Not Rejection.Equals(.Rejection) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
