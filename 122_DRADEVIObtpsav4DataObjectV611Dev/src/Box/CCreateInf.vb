' Holds who created a box and when: a user name, a creator name and a CCommonTime. It offers the
' same Copy/Equals pair as the other box objects, and the Time object is copied through its own
' Copy method.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.Box")> _
    Public Class CCreateInf

        ''' <summary>
        ''' CUserBoxList.ItemByOwner matches on this value, and CBoxInfo writes it into the owner
        ''' column of its package row.
        ''' </summary>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        Private myUserName As String = ""

        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property
        Private myCreatorName As String = ""

        Public Property Time() As Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As Common.CCommonTime)
                myTime = Value
            End Set
        End Property
        Private myTime As New Common.CCommonTime

        Public Sub New()
        End Sub

        Public Function Copy() As CCreateInf

            Dim objCreateInf As New CCreateInf

            With objCreateInf
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' Time is rebuilt through CCommonTime.Copy, so the copy does not share it with the
                ' source. It must not be Nothing.
                .Time = Me.Time.Copy
            End With

            Return objCreateInf

        End Function

        ''' <summary>
        ''' objInfo and both strings must not be Nothing. Names are compared ordinally and
        ''' case-sensitively, and Time through its own Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCreateInf) As Boolean

            With objInfo
                If Not Me.UserName.Equals(.UserName) Then Return False
                If Not Me.CreatorName.Equals(.CreatorName) Then Return False
                If Not Me.Time.Equals(.Time) Then Return False
            End With

            Return True

        End Function

    End Class
End Namespace
