' Records who created a box and when, as the CreateInf part of CBoxInfo. Copy and Equals follow
' the same member-by-member pattern as the other box classes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace Box
<XmlType(Namespace := "DataObjectV60.Device.Box")> _
Public Class CCreateInf
    ''' <summary>
    ''' CBoxInfo.GetPackageDataRecord writes this value as the owner column, and
    ''' CUserBoxList.ItemByOwner matches against it by exact ordinal comparison.
    ''' </summary>
    Private myUserName As String = ""
    Private myCreatorName As String = ""
    Private myTime As New CCommonTime()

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

    Public Sub New()
    End Sub

    Public Function Copy() As CCreateInf
        Dim tmpCopy As CCreateInf = New CCreateInf()

        With tmpCopy
            .UserName = Me.UserName
            .CreatorName = Me.CreatorName
            ' Time is cloned through CCommonTime.Copy, so changes to the copy's time do not reach
            ' the original.
            .Time = Me.Time.Copy()
        End With

        Return tmpCopy
    End Function

    ''' <summary>
    ''' Stops at the first differing member. Me's strings must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
        With objInfo

            If Not Me.UserName.Equals(.UserName) Then
                Return False
            End If

            If Not Me.CreatorName.Equals(.CreatorName) Then
                Return False
            End If

            If Not Me.Time.Equals(.Time) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
