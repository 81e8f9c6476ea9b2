' Holds split-file settings (binary, page and maximum size values) as strings for XML
' serialization. Copy produces an independent duplicate and Equals tests all three fields. Values
' are never parsed here, so MaxSize keeps whatever text it is given, which is empty by default.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Split File
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSplitFile
        ''' <summary>
        ''' Binary
        ''' </summary>
        ''' <remarks></remarks>
        Private myBinary As String = ""
        ''' <summary>
        ''' Page
        ''' </summary>
        ''' <remarks></remarks>
        Private myPage As String = ""
        ''' <summary>
        ''' Max Size
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxSize As String = ""

        ''' <summary>
        ''' Binary
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Binary() As String
            Get
                Return Me.myBinary
            End Get
            Set(ByVal Value As String)
                Me.myBinary = Value
            End Set
        End Property
        ''' <summary>
        ''' Page
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Page() As String
            Get
                Return Me.myPage
            End Get
            Set(ByVal Value As String)
                Me.myPage = Value
            End Set
        End Property
        ''' <summary>
        ''' Max Size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property MaxSize() As String
            Get
                Return Me.myMaxSize
            End Get
            Set(ByVal Value As String)
                ' The setter stores the text unchanged; no size check is applied.
                Me.myMaxSize = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSplitFile</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSplitFile
            ' Plain field assignment is enough because every field is an immutable string.
            Dim objInfo As New CSplitFile()
            With objInfo
                .Binary = Me.Binary
                .Page = Me.Page
                .MaxSize = Me.MaxSize
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSplitFile) As Boolean
            ' Compares Binary, Page and MaxSize in order with ordinal String.Equals and returns
            ' False at the first difference; numbers are compared as text, so a MaxSize of "10"
            ' does not equal "10.0".
            With objInfo
                ' A Nothing argument, or a Nothing field on this instance, raises
                ' NullReferenceException.
                If Not Me.Binary.Equals(.Binary) Then
                    Return False
                End If
                If Not Me.Page.Equals(.Page) Then
                    Return False
                End If
                If Not Me.MaxSize.Equals(.MaxSize) Then
                    Return False
                End If
            End With
            ' Reached only when Binary, Page and MaxSize all match.
            Return True
        End Function

    End Class
End Namespace
