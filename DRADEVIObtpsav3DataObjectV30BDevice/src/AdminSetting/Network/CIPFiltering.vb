' IP filtering settings as XML-serializable data made of two nested objects, an admission part and
' a rejection part. The constructor creates both parts. Copy builds the clone from each part's own
' Copy, and Equals returns True only when both parts report equal.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' IP Filtering
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CIPFiltering
    '''<summary>Admission</summary>
    Private myAdmission As Parameter.CAdmission
    Public Property Admission() As Parameter.CAdmission
      Get
        Return Me.myAdmission
      End Get
      Set(ByVal value As Parameter.CAdmission)
        Me.myAdmission = value
      End Set
    End Property

    '''<summary>Rejection</summary>
    Private myRejection As Parameter.CRejection
    Public Property Rejection() As Parameter.CRejection
      Get
        Return Me.myRejection
      End Get
      Set(ByVal value As Parameter.CRejection)
        Me.myRejection = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      ' Both parts are created up front, since Copy and Equals dereference them without checking
      ' for Nothing.
      myAdmission = New Parameter.CAdmission
      myRejection = New Parameter.CRejection
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CIPFiltering
      Dim objCopy As New CIPFiltering
      With objCopy
        .Admission = Me.Admission.Copy
        .Rejection = Me.Rejection.Copy
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
      With objInfo
        ' Admission is checked first; a mismatch there returns without consulting Rejection.
        If Me.Admission.Equals(.Admission) = False Then Return False
        If Me.Rejection.Equals(.Rejection) = False Then Return False
      End With

      Return True
    End Function

  End Class

End Namespace
