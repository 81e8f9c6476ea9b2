' Holds the user name, the creator name and a Common.CCommonTime stamp for XML serialization. New
' creates the time object, and Copy and Equals hand it to that type's own Copy and Equals.
Imports System.Xml.Serialization
Namespace Box
    <XmlType(Namespace:="DataObjectV55.Device.Box")> Public Class CCreateInf
#Region "Field"
        Private myUserName As String
        Private myCreatorName As String
        Private myTime As Common.CCommonTime
#End Region

#Region "Properties"
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal value As String)
                myCreatorName = value
            End Set
        End Property
        Public Property Time() As Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                myTime = value
            End Set
        End Property
#End Region

        Public Sub New()
            myUserName = ""
            myCreatorName = ""
            ' Time must stay non-null, because Copy and Equals call into it without checks.
            myTime = New Common.CCommonTime
        End Sub

        Public Function Copy() As CCreateInf
            Dim retObj As New CCreateInf
            With retObj
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' The strings are assigned as they are, and the time object is copied through its
                ' own Copy.
                .Time = Me.Time.Copy
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            With objInfo
                ' The strings are compared ordinally, then the time objects. A Nothing objInfo or
                ' a Nothing field here raises NullReferenceException.
                If Not (Me.UserName.Equals(.UserName)) Then Return False
                If Not (Me.CreatorName.Equals(.CreatorName)) Then Return False
                If Not (Me.Time.Equals(.Time)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
