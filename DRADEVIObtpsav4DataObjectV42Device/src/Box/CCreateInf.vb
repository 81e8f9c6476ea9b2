' Records creation details for a box: a user name, a creator name and a CCommonTime, initialized
' to empty strings and a new time object. Copy passes the two strings across and takes the time's
' own Copy. Equals compares the names ordinally, then the time, and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace Box
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Box")> _
Public Class CCreateInf

    Private myUserName As String = ""
    ''' <summary>
    ''' UserName
    ''' </summary>
    Public Property UserName() As String
        Get
            Return myUserName
        End Get
        Set(ByVal Value As String)
            myUserName = Value
        End Set
    End Property

    Private myCreatorName As String = ""
    ''' <summary>
    ''' CreatorName
    ''' </summary>
    Public Property CreatorName() As String
        Get
            Return myCreatorName
        End Get
        Set(ByVal Value As String)
            myCreatorName = Value
        End Set
    End Property

    Private myTime As New CCommonTime
    ''' <summary>
    ''' Time
    ''' </summary>
    Public Property Time() As CCommonTime
        Get
            Return myTime
        End Get
        Set(ByVal Value As CCommonTime)
            myTime = Value
        End Set
    End Property

    Public Sub New()

    End Sub


    ''' <summary>
    ''' ディープコピーオブジェクトを作成する
    ''' </summary>
    Public Function Copy() As CCreateInf
        Dim obj As New CCreateInf
        With obj
            .UserName = Me.UserName
            .CreatorName = Me.CreatorName
            ' The copy holds the result of Time.Copy rather than this object's time reference.
            .Time = Me.Time.Copy
        End With
        Return obj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean

        ' objInfo must be non-Nothing, and so must this side's UserName, CreatorName and Time,
        ' since each is dereferenced directly.
        With objInfo
            If Not Me.UserName.Equals(.UserName) Then Return False
            If Not Me.CreatorName.Equals(.CreatorName) Then Return False
            If Not Me.Time.Equals(.Time) Then Return False
        End With

        Return True
    End Function
End Class
End Namespace
