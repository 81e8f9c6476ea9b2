' Holds one SMB printer entry as an index string and a name string for XML serialization. Copy
' duplicates both values and Equals compares them ordinally. CSmbPrinterList stores these entries
' and uses both methods entry by entry.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CSmbPrinter

        ''' <summary>
        ''' Index is kept as text, and nothing here ties it to the entry's position in
        ''' CSmbPrinterList.
        ''' </summary>
        Private myIndex As String = ""
        Private myName As String = ""


        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property


        Public Function Copy() As CSmbPrinter
            Dim objInfo As New CSmbPrinter()
            With objInfo
                .Index = Index
                .Name = Name
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Index is checked before Name, and the method returns False
        ''' at the first difference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSmbPrinter) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not Name.Equals(.Name) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
