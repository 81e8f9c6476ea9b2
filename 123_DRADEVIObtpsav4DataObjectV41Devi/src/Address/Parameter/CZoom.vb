' Holds zoom settings: a magnification-type string, an auto flag kept as text and written to XML
' as the element Auto, and a nested CXYZoom. Copy makes a new instance with its own CXYZoom copy.
' Equals compares the strings and then delegates to CXYZoom.Equals. IsAutoInfo is a Boolean view
' of the auto flag that is excluded from the XML.
Option Explicit On

Namespace Address.Parameter
    '
    ' Zoomオブジェクト
    '
    <System.Xml.Serialization.XmlType(TypeName:="Zoom")> _
    Public Class CZoom
        Private myMagType As String
        Private myAutoInfo As String
        Private myXYZoom As CXYZoom

        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property

        Public Sub New()
            myMagType = ""
            ' False assigned to a String stores "False", which IsAutoInfo reads back through
            ' CBool.
            myAutoInfo = False
            myXYZoom = New CXYZoom
        End Sub

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CZoom
            Dim objInfo As New CZoom

            With objInfo
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' Copied rather than shared, so changing the copy's X or Y leaves this object
                ' alone.
                .XYZoom = Me.XYZoom.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            With objInfo
                If Me.MagType.Equals(.MagType) = False Then
                    Return False
                End If
                ' The auto flag is compared as raw text, so "False" and "false" differ here even
                ' though IsAutoInfo reads both as False.
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                If Me.XYZoom.Equals(.XYZoom) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing nested object instead of creating a new one, so any reference
            ' taken earlier from XYZoom sees the reset values.
            myXYZoom.SetDefault()
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case, or numeric text; any other text raises
                ' InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = value
            End Set
        End Property
    End Class
End Namespace
