' Holds a subject number and a contents number as strings for XML serialization, and both start at
' "0" through SetDefault. Copy returns a separate instance with the same values, and Equals
' compares the subject number and then the contents number as case-sensitive strings.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' EmailInfo
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CEmailInfo

    #Region "Member"
        Private mySubjectNo As String
        Private myContentsNo As String
    #End Region

    #Region "Property"
        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal Value As String)
                mySubjectNo = Value
            End Set

        End Property

        Public Property ContentsNo() As String
            Get
                Return myContentsNo
            End Get
            Set(ByVal Value As String)
                myContentsNo = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        Public Sub New()
            SetDefault()
        End Sub
    #End Region

    #Region "Method"

        Public Function Copy() As CEmailInfo
            ' Its constructor sets both numbers to "0" first. The With block then replaces them
            ' with this instance's values.
            Dim objEmailInfo As New CEmailInfo
            With objEmailInfo
                .SubjectNo = SubjectNo
                .ContentsNo = ContentsNo
            End With

            Return objEmailInfo
        End Function

        Public Function Equals(ByVal objInfo As CEmailInfo) As Boolean
            Dim emailInfo As CEmailInfo = objInfo
            ' Returns False at the first difference. objInfo, SubjectNo and ContentsNo must not be
            ' Nothing, because String.Equals is called on them.
            If Not SubjectNo.Equals(emailInfo.SubjectNo) Then
                Return False
            ElseIf Not ContentsNo.Equals(emailInfo.ContentsNo) Then
                Return False
            End If
            emailInfo = Nothing
            Return True
        End Function

        ''' <summary>
        ''' The constructor also uses this, so a fresh instance and a reset one hold the same "0"
        ''' defaults.
        ''' </summary>
        Public Sub SetDefault()
            mySubjectNo = "0"
            myContentsNo = "0"
        End Sub

    #End Region

    End Class
End Namespace
