' Holds zoom settings: a magnification type string, an automatic flag kept as text, and a nested
' CXYZoom pair of factors. Copy and Equals recurse into CXYZoom. SetDefault resets the nested
' object in place instead of replacing it.
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(TypeName:="Zoom")> _
    Public Class CZoom

        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(value As String)
                myMagType = value
            End Set
        End Property
        Private myMagType As String = ""

        ''' <summary>
        ''' Serialized as the element "Auto". The value is text, and IsAutoInfo reads and writes it
        ''' as a Boolean.
        ''' </summary>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(value As String)
                myAutoInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Assigning the Boolean False stores the string "False", so a new instance starts as not
        ''' automatic.
        ''' </summary>
        Private myAutoInfo As String = False

        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(value As CXYZoom)
                myXYZoom = value
            End Set
        End Property
        Private myXYZoom As New CXYZoom

        Public Function Copy() As CZoom
            Dim objCopy As New CZoom
            With objCopy
                .MagType = MagType
                .AutoInfo = AutoInfo
                .XYZoom = XYZoom.Copy
            End With
            Return objCopy
        End Function

        Public Function Equals(objInfo As CZoom) As Boolean
            With objInfo
                If (MagType.Equals(.MagType) = False) Then
                    Return False
                End If
                If (AutoInfo.Equals(.AutoInfo) = False) Then
                    Return False
                End If
                If (XYZoom.Equals(.XYZoom) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets the nested XYZoom in place, so any outside reference to that object also sees the
        ''' values return to "1".
        ''' </summary>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            myXYZoom.SetDefault()
        End Sub

        ''' <summary>
        ''' The getter uses the language's string-to-Boolean conversion, so "True" and "False" in
        ''' any case convert, numeric text converts as non-zero is True, and other text raises
        ''' InvalidCastException. The setter stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsAutoInfo() As Boolean
            Get
                Return myAutoInfo
            End Get
            Set(value As Boolean)
                myAutoInfo = value
            End Set
        End Property
    End Class

End Namespace
