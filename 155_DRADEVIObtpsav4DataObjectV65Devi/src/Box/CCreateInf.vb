' Holds who created a box and when: a user name, a creator name and a CCommonTime. Copy takes Time
' through its own Copy, and Equals checks the two names as exact text before the time.
Namespace Box
    <Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.Box")> Public Class CCreateInf

#Region " Field "
        ''' <summary>
        ''' CBoxInfo writes this value as the owner column of its package record, and
        ''' CUserBoxList.ItemByOwner filters boxes on it.
        ''' </summary>
        Private myUserName As String
        Private myCreatorName As String
        Private myTime As Common.CCommonTime
#End Region

#Region " Properties "
        Public Property UserName() As String
            Set(value As String)
                myUserName = value
            End Set
            Get
                Return myUserName
            End Get
        End Property

        Public Property CreatorName() As String
            Set(value As String)
                myCreatorName = value
            End Set
            Get
                Return myCreatorName
            End Get
        End Property
        Public Property Time() As Common.CCommonTime
            Set(value As Common.CCommonTime)
                myTime = value
            End Set
            Get
                Return myTime
            End Get
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Time is created here so that Copy and Equals can call it on a fresh instance. A Time set
        ''' to Nothing makes Copy throw.
        ''' </summary>
        Public Sub New()
            myUserName = ""
            myCreatorName = ""
            myTime = New Common.CCommonTime
        End Sub
#End Region

#Region " CopyFrom "
        Public Function Copy() As CCreateInf
            Dim objInfo As New CCreateInf
            With objInfo
                .UserName = UserName
                .CreatorName = CreatorName
                .Time = Time.Copy()
            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. Checks stop at the first difference, so Time is compared
        ''' only when both names match.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean

            With objInfo
                If Not UserName.Equals(.UserName) Then
                    Return False
                End If

                If Not CreatorName.Equals(.CreatorName) Then
                    Return False
                End If

                If Not Time.Equals(.Time) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
