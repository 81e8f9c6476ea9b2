' Gathers what is recorded about one box: its ID, general information in CCommonBoxInf, passwords,
' search key, usage flag, lifetime, creation information in CCreateInf and a file count. Scalar
' values are strings, and nested parts are objects created with the instance, so none starts as
' Nothing. Copy and Equals cover the same ten properties and delegate the two nested objects to
' their own Copy and Equals. The box lists in this namespace rely on both methods when copying or
' comparing whole lists.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace Box
  ''' <summary>
  ''' Box 情報クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.Box")> _
  Public Class CBoxInfo

#Region "ProtectedメンバーVariables"
    Private myBoxID As String = ""
    Private myComInf As New CCommonBoxInf
    Private myPassword As String = ""
    ''' <summary>
    ''' The non-empty defaults are search key "Other", usage flag "False" and lifetime "0". Every
    ''' other string starts empty, so two new instances compare equal.
    ''' </summary>
    Private mySearchKey As String = "Other"
    ''' <summary>
    ''' The usage flag is kept as text, with no Boolean view in this class.
    ''' </summary>
    Private myWellUse As String = "False"
    Private myCommunicationPassword As String = ""
    Private myLifeTime As String = "0"
    ''' <summary>
    ''' Creation information starts as a new CCreateInf, whose own time value is also created up
    ''' front.
    ''' </summary>
    Private myCreateInf As New CCreateInf
    Private myValidPassword As String = ""
    Private myNumberOfFile As String = ""
#End Region

#Region "Propertyの定義"
    Public Property BoxID() As String
      Get
        Return myBoxID
      End Get
      Set(ByVal value As String)
        myBoxID = value
      End Set
    End Property

    Public Property ComInf() As CCommonBoxInf
      Get
        Return myComInf
      End Get
      Set(ByVal value As CCommonBoxInf)
        myComInf = value
      End Set
    End Property

    Public Property Password() As String
      Get
        Return myPassword
      End Get
      Set(ByVal value As String)
        myPassword = value
      End Set
    End Property

    Public Property SearchKey() As String
      Get
        Return mySearchKey
      End Get
      Set(ByVal value As String)
        mySearchKey = value
      End Set
    End Property

    Public Property WellUse() As String
      Get
        Return myWellUse
      End Get
      Set(ByVal value As String)
        myWellUse = value
      End Set
    End Property

    Public Property CommunicationPassword() As String
      Get
        Return myCommunicationPassword
      End Get
      Set(ByVal value As String)
        myCommunicationPassword = value
      End Set
    End Property

    Public Property LifeTime() As String
      Get
        Return myLifeTime
      End Get
      Set(ByVal value As String)
        myLifeTime = value
      End Set
    End Property

    Public Property CreateInf() As CCreateInf
      Get
        Return myCreateInf
      End Get
      Set(ByVal value As CCreateInf)
        myCreateInf = value
      End Set
    End Property

    Public Property ValidPassword() As String
      Get
        Return myValidPassword
      End Get
      Set(ByVal value As String)
        myValidPassword = value
      End Set
    End Property

    Public Property NumberOfFile() As String
      Get
        Return myNumberOfFile
      End Get
      Set(ByVal value As String)
        myNumberOfFile = value
      End Set
    End Property
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' 値のコピーを返す
    ''' </summary>
    ''' <returns>クラスのコピー</returns>
    Public Function Copy() As CBoxInfo
      Dim retInfo As New CBoxInfo
      With retInfo
        .BoxID = Me.BoxID
        ' Nested objects go through their Copy so the new box does not share them with this one,
        ' while strings are assigned directly since they are immutable.
        .ComInf = Me.ComInf.Copy
        .Password = Me.Password
        .SearchKey = Me.SearchKey
        ' The empty parentheses are a plain property read, the same as without them.
        .WellUse = Me.WellUse()
        .CommunicationPassword = Me.CommunicationPassword()
        .LifeTime = Me.LifeTime

        .CreateInf = Me.CreateInf.Copy
        .ValidPassword = Me.ValidPassword
        .NumberOfFile = Me.NumberOfFile
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
      ' All ten properties, passwords included, must match exactly, by case-sensitive string
      ' comparison or by nested Equals, and False is returned at the first difference. A Nothing
      ' objInfo or a Nothing nested part raises NullReferenceException.
      With objInfo
        If Not Me.BoxID.Equals(.BoxID) Then
          Return False
        End If
        If Not Me.ComInf.Equals(.ComInf) Then
          Return False
        End If
        If Not Me.Password.Equals(.Password) Then
          Return False
        End If
        If Not Me.SearchKey.Equals(.SearchKey) Then
          Return False
        End If
        If Not Me.WellUse.Equals(.WellUse) Then
          Return False
        End If
        If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then
          Return False
        End If
        If Not Me.LifeTime.Equals(.LifeTime) Then
          Return False
        End If
        If Not Me.CreateInf.Equals(.CreateInf) Then
          Return False
        End If
        If Not Me.ValidPassword.Equals(.ValidPassword) Then
          Return False
        End If
        If Not Me.NumberOfFile.Equals(.NumberOfFile) Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class
End Namespace
