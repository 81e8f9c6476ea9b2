' Records who created something and when: a user name, a creator name and a CCommonTime. The
' constructor sets both names to empty strings and creates a fresh time, so Copy and Equals can
' dereference every member of a new instance. Copy duplicates the strings and calls the time's
' Copy. Equals checks user name, creator name and time, in that order.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CCreateInf
    '--------------------------------------------------
    ' コンストラクタ
    '--------------------------------------------------
    Public Sub New()
      myUserName = ""
      myCreatorName = ""
      myTime = New CCommonTime
    End Sub
    Public Function Copy() As CCreateInf
      Dim cln As New CCreateInf
      With cln
          .UserName = Me.UserName
          .CreatorName = Me.CreatorName
          .Time = Me.Time.Copy
      End With
      Return cln
    End Function
    Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
      With objInfo
          ' Each check returns False at the first mismatch, using ordinal, case-sensitive string
          ' comparison. Passing Nothing throws instead of returning False.
          If Me.UserName.Equals(objInfo.UserName) = False Then Return False
          If Me.CreatorName.Equals(objInfo.CreatorName) = False Then Return False
          If Me.Time.Equals(objInfo.Time) = False Then Return False
      End With
      Return True
    End Function

    Private myUserName As String
    Private myCreatorName As String
    Private myTime As CCommonTime
    Public Property UserName() As String
      Get
          Return myUserName
      End Get
      Set(ByVal Value As String)
          myUserName = Value
      End Set
    End Property
    Public Property CreatorName() As String
      Get
          Return myCreatorName
      End Get
      Set(ByVal Value As String)
          myCreatorName = Value
      End Set
    End Property
    Public Property Time() As CCommonTime
      Get
          Return myTime
      End Get
      Set(ByVal Value As CCommonTime)
          myTime = Value
      End Set
    End Property
    End Class
End Namespace
