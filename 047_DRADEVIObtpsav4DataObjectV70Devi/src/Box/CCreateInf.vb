' Records who created a box, as a user name and a creator name, together with a time object. It
' supports deep copy and comparison, and the time part is handled through the time object's own
' Copy and Equals.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace:="DataObjectV70.Device.Box")>
Public Class CCreateInf

    ' [userName]
    Private myUserName As String
    ' [creatorName]
    Private myCreatorName As String
    ' [dateTime] 
    Private myTime As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CCommonTime

    ''' <summary>
    ''' The box record export reads this value for its owner user name column.
    ''' </summary>
    Public Property UserName() As String
        Get
            Return Me.myUserName
        End Get
        Set(ByVal Value As String)
            Me.myUserName = Value
        End Set
    End Property

    Public Property CreatorName() As String
        Get
            Return Me.myCreatorName
        End Get
        Set(ByVal Value As String)
            Me.myCreatorName = Value
        End Set
    End Property

    Public Property Time() As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CCommonTime
        Get
            Return Me.myTime
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CCommonTime)
            Me.myTime = Value
        End Set
    End Property

    ''' <summary>
    ''' All three fields start non-null so that Copy and Equals, which call members on each field,
    ''' work on a freshly built object.
    ''' </summary>
    Public Sub New()
        myUserName = ""
        myCreatorName = ""
        myTime = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CCommonTime
    End Sub

    Public Function Copy() As CCreateInf
        Dim target As New CCreateInf

        target.UserName = UserName
        target.CreatorName = CreatorName
        ' The time is copied rather than shared, so the copy owns its own time object.
        target.Time = Time.Copy

        Copy = target
    End Function

    ''' <summary>
    ''' Returns False at the first differing field, checking user name, then creator name, then
    ''' time. objInfo and every field on this side must be non-null.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
        With objInfo
            If Not UserName.Equals(.UserName) Then
                Equals = False
            ElseIf Not CreatorName.Equals(.CreatorName) Then
                Equals = False
            ElseIf Not Time.Equals(.Time) Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class
End Namespace
