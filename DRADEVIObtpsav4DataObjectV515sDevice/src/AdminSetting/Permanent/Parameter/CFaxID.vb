' Pairs a fax ID string with a name, both starting empty, and offers an independent Copy and a
' field-by-field Equals.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    Public Class CFaxID
        Private myID As String
        Private myName As String

        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Sub New()
            myID = ""
            myName = ""
        End Sub

        Public Function Copy() As CFaxID
            Dim returnValue As New CFaxID

            With returnValue
                .ID = ID
                .Name = Name
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' Compares ID first, then Name, with ordinal, case-sensitive String.Equals. objInfo must
        ''' not be Nothing. A Nothing ID or Name on this instance raises NullReferenceException,
        ''' while a Nothing on objInfo only gives False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxID) As Boolean
            With objInfo
                If ID.Equals(.ID) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
