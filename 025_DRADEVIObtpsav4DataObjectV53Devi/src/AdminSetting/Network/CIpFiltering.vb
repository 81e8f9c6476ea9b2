' Groups the IP filtering settings, an admission part and a rejection part, for XML serialization
' under the type name Filtering. Copy and Equals each visit both parts, handing the work to the
' parts' own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

  <XmlType("Filtering")> _
  Public Class CIPFiltering

#Region "class variable"
    ''' <summary>
    ''' Both parts are created at construction, so Copy and Equals can call into them on a fresh
    ''' instance.
    ''' </summary>
    Private myAdmission As Parameter.CAdmission = New Parameter.CAdmission()
    Private myRejection As Parameter.CRejection = New Parameter.CRejection()

#End Region
#Region "プロパティ"
    ''' <summary>
    ''' ・プロパティ：Admission設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Admission() As Parameter.CAdmission
        Get
            Return Me.myAdmission
        End Get
        Set(ByVal Value As Parameter.CAdmission)
            Me.myAdmission = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：Rejection設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Rejection() As Parameter.CRejection
        Get
            Return Me.myRejection
        End Get
        Set(ByVal Value As Parameter.CRejection)
            Me.myRejection = Value
        End Set
    End Property


#End Region
#Region "コンストラクタ"
#End Region
#Region "public メソッド"
    ''' <summary>
    ''' ・機能：オブジェクトの態をコピーし、新たなインスタンスを返す.
    ''' ・返値：コピーされた新たなインスタンス
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Function Copy() As CIPFiltering
        Dim objInfo As New CIPFiltering()
        With objInfo
            .Admission = Me.Admission.Copy()
            .Rejection = Me.Rejection.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' ・機能：全てのプロパティが一致した場合にTrue
    ''' ・返値：一致:True, 不一致:False
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
        ' Admission is checked before Rejection, and the first mismatch returns False. Passing
        ' Nothing raises NullReferenceException at the first member access inside the With block.
        With objInfo
            If Not Me.Admission.Equals(.Admission) Then Return False
            If Not Me.Rejection.Equals(.Rejection) Then Return False

        End With
        Return True

    End Function

#End Region
End Class
End Namespace
