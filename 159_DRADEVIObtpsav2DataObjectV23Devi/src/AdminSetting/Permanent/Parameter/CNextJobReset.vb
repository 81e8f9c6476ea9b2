' Holds three next-job reset values as strings (staple, punch direction, send), all empty by
' default. Copy transfers each string into a new instance. Equals compares them in the same order
' and returns False at the first mismatch.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter

    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
        Public Class CNextJobReset
#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' Empty strings as defaults let Equals call String.Equals on every field of a fresh
        ''' instance without meeting Nothing.
        ''' </summary>
        Private myStaple As String = ""
        Private myDirection As String = ""
        Private mySend As String = ""

        ''' <summary>Staple</summary>
        Public Property Staple() As String
            Get
                Return myStaple
            End Get
            Set(ByVal value As String)
                myStaple = value
            End Set
        End Property
        ''' <summary>Punch Direction</summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property
        ''' <summary>Send</summary>
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal value As String)
                mySend = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CNextJobReset</returns>
        Public Function Copy() As CNextJobReset
            ' Strings are immutable, so assigning them leaves no mutable state shared between the
            ' two instances.
            Dim newObj As New CNextJobReset
            With newObj
                .Staple = Staple
                .Direction = Direction
                .Send = Send
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As CNextJobReset) As Boolean
            ' Precondition: objInfo is not Nothing. String.Equals is ordinal and case-sensitive. A
            ' Nothing value on the other side yields False, while a Nothing field on this side
            ' throws.
            With objInfo
                If Not Staple.Equals(.Staple) Then
                    Return False
                End If
                If Not Direction.Equals(.Direction) Then
                    Return False
                End If
                If Not Send.Equals(.Send) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class
End Namespace
