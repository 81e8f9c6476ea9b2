' Keeps one recipient string, written to XML as a To element, with Copy, Equals, SetDefault and a
' key-string builder over that single value.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CEmailMode
        Private myToInfo As String                ' To
        Public Sub New()
            MyBase.new()

            myToInfo = ""
        End Sub
        ''' <summary>
        ''' Builds the key by appending ToInfo and a CR/LF pair. For ToInfo "abc" the result is
        ''' "abc" &amp; vbCrLf, and a Nothing ToInfo is treated as empty by &amp;, giving only the
        ''' line break.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim result As String = ""

            result &= ToInfo & vbCrLf

            Return result
        End Function

        Public Function Copy() As CEmailMode
            Dim cInfo As New CEmailMode

            With cInfo
                .ToInfo = ToInfo
            End With

            Return cInfo
        End Function

        Public Function Equals(ByVal objInfo As CEmailMode) As Boolean
            With objInfo
                If (ToInfo.Equals(.ToInfo) = False) Then                ' To
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        Public Sub SetDefault()
            myToInfo = ""
        End Sub

#Region "プロパティ"
        ''' <summary>
        ''' XmlElement reads and writes this property as element To instead of ToInfo.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="To")> _
        Public Property ToInfo() As String
            Get
                Return myToInfo
            End Get
            Set(ByVal value As String)
                myToInfo = value
            End Set
        End Property

#End Region

    End Class

End Namespace
