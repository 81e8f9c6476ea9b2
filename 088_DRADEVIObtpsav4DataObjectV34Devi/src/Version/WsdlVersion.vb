' Defines the XML-serializable WSDL information: CWsdl pairs an Enable string with a CWsdlVersion,
' which holds Major and Minor as strings. CWsdl.Copy and CWsdl.Equals hand the version part to
' CWsdlVersion's Copy and Equals, so a change to the version fields affects both types.
Imports System.Xml.Serialization

Namespace Version
    ''' <summary>
    ''' WSDL情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.Version")> _
    Public Class CWsdl
#Region "メンバー変数宣言"
        ''' <summary>
        ''' Starts empty, so two new objects compare equal and Equals never meets Nothing here
        ''' unless the setter stores it.
        ''' </summary>
        Private Dim myEnable As String = ""
        Private myVersion As New CWsdlVersion
#End Region
        ''' <summary>
        ''' Enable情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' バージョン番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal value As CWsdlVersion)
                myVersion = value
            End Set
        End Property
        ''' <summary>
        ''' WSDL情報をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdl
            Dim info As New CWsdl
            With info
                ' A string cannot be changed in place, so assigning Enable is enough; the version
                ' needs its own Copy so that the two CWsdl objects do not share one CWsdlVersion.
                .Enable = Enable
                .Version = Version.Copy
            End With
            Copy = info
        End Function
        ''' <summary>
        ''' オブジェクトの内容が等しいか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>
        ''' True：Equal
        ''' False:NotEqual
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWsdl) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so an Enable of "True" and one of
                ' "true" differ; a Nothing objInfo, or a Nothing Enable on this side, throws
                ' NullReferenceException.
                If (Enable.Equals(.Enable) = False) Then
                    Return False
                End If
                ' Version equality is decided entirely by CWsdlVersion.Equals.
                If (Version.Equals(.Version) = False) Then
                    Return False
                End If
            End With
            Equals = True
            Exit Function
        End Function
    End Class

    ''' <summary>
    ''' WSDLバージョン
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.Version")> _
    Public Class CWsdlVersion
#Region "メンバー変数宣言"
        ''' <summary>
        ''' Version parts are kept as text, so they are compared by their characters and not as
        ''' numbers.
        ''' </summary>
        Private Dim myMajor As String = ""
        Private Dim myMinor As String = ""
#End Region
        ''' <summary>
        ''' majorサブバージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal value As String)
                myMajor = value
            End Set
        End Property
        ''' <summary>
        ''' minorサブバージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal value As String)
                myMinor = value
            End Set
        End Property
        ''' <summary>
        ''' WSDLバージョン情報をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdlVersion
            Dim info As New CWsdlVersion
            With info
                ' Plain assignment gives an independent copy, because strings are not changed in
                ' place.
                .Major = Major
                .Minor = Minor
            End With
            Copy = info
        End Function
        ''' <summary>
        ''' オブジェクトの内容が等しいか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>
        ''' True：Equal
        ''' False:NotEqual
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            With objInfo
                ' A Major of "1" and one of "01" count as different because the text is compared,
                ' not a numeric value; Minor is checked only when Major matches.
                If (Major.Equals(.Major) = False) Then
                    Return False
                End If
                If (Minor.Equals(.Minor) = False) Then
                    Return False
                End If
            End With
            Equals = True
            Exit Function
        End Function
    End Class

End Namespace
