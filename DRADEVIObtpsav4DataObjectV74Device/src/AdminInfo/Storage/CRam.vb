' Holds one memory record as three text values and gives it a value-based Copy and Equals. The
' list type beside it builds its own Copy and Equals from these two, so both must cover the same
' fields.
Namespace AdminInfo.Storage
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Storage")>
    Public Class CRam

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Property "
        ''' <summary>
        ''' Starts as an empty string rather than Nothing so that Equals can call String.Equals on
        ''' it without a null check. Assigning Nothing through the setter makes Equals throw when
        ''' this side is the caller.
        ''' </summary>
        Private myStorageType As String = ""
        Public Property StorageType() As String
            Get
                Return myStorageType
            End Get
            Set(ByVal Value As String)
                myStorageType = Value
            End Set
        End Property

        Private mySize As String = ""
        Public Property Size() As String
            Get
                Return mySize
            End Get
            Set(ByVal Value As String)
                mySize = Value
            End Set
        End Property

        Private myUsed As String = ""
        Public Property Used() As String
            Get
                Return myUsed
            End Get
            Set(ByVal Value As String)
                myUsed = Value
            End Set
        End Property
#End Region

#Region " Method "
        Public Function Copy() As CRam
            Dim objInfo As New CRam
            With objInfo
                .StorageType = Me.StorageType
                .Size = Me.Size
                .Used = Me.Used
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the three strings ordinally and case-sensitively and stops at the first
        ''' mismatch, so "512" and "0512" differ. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
            With objInfo
                If Not Me.StorageType.Equals(.StorageType) Then Return False
                If Not Me.Size.Equals(.Size) Then Return False
                If Not Me.Used.Equals(.Used) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
