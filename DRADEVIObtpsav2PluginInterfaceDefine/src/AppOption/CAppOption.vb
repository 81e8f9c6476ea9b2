Imports System.IO
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

    ''' <summary>
    ''' The application options (Systemdata\AppOption.xml) that plugins and converters read.
    ''' </summary>
    Public Class CAppOption

        ''' <summary>
        ''' Bulk functions: let the user choose how a function permission converts between data
        ''' versions.
        ''' </summary>
        Public Property BulkFunctionConvertUserSelect As Boolean = False
        ''' <summary>
        ''' Bulk functions: a permitted function converts to "colour and black" (else black only).
        ''' </summary>
        Public Property BulkFunctionConvertTrueIsColor As Boolean = False
        ''' <summary>
        ''' Bulk functions: "black only" converts to a permitted function (else to not permitted).
        ''' </summary>
        Public Property BulkFunctionConvertBluckOnlyIsTrue As Boolean = False
        ''' <summary>
        ''' Bulk functions: go on writing a device whose audit log is nearly full.
        ''' </summary>
        Public Property BulkFunctionLogNearFullGoNext As Boolean = False
        ''' <summary>
        ''' ID of the card reader plugin in use.
        ''' </summary>
        Public Property PluginName As String = ""

        ''' <summary>
        ''' The options read from the file; the defaults when the file does not exist.
        ''' </summary>
        Public Shared Function CreateInstance(ByVal path As String) As CAppOption
            If Not File.Exists(path) Then
                Return New CAppOption
            End If
            Using stream As New FileStream(path, FileMode.Open, FileAccess.Read)
                Return CType(New XmlSerializer(GetType(CAppOption)).Deserialize(stream), CAppOption)
            End Using
        End Function

        Public Function Copy() As CAppOption
            Return CType(Me.MemberwiseClone(), CAppOption)
        End Function

    End Class

End Namespace
