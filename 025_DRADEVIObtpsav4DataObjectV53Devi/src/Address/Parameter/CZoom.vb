' Describes a zoom setting made of a MagType string, an automatic flag and a nested CXYZoom that
' holds the X and Y factors. The automatic flag is kept as text and written to XML under the
' element name Auto. IsAutoInfo, which the serializer skips, reads and writes that same text as a
' Boolean. Copy duplicates the nested CXYZoom through its own Copy, and Equals hands it to
' CXYZoom.Equals. SetDefault resets the nested object in place rather than replacing it.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' CZoom
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Zoom")> _
    Public Class CZoom

        ''' <summary>PH_拡大縮小位置調整印刷の種別</summary>
        ''' <remarks></remarks>
        Private myMagType As String = ""
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property

        ''' <summary>PH_拡大縮小位置調整を自動</summary>
        ''' <remarks></remarks>
        Private myAutoInfo As String = False
        ''' <summary>
        ''' The serializer names this element Auto, not AutoInfo.
        ''' </summary>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        ''' <summary>PH_拡大縮小位置調整の倍率（幅、条件指定、X/Y）</summary>
        ''' <remarks></remarks>
        Private myXYZoom As New CXYZoom
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ''NOP
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CZoom
            'copy
            Dim myData As New CZoom

            With myData
                .MagType = MagType
                .AutoInfo = AutoInfo
                .XYZoom = XYZoom.Copy
            End With
            Return myData
        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト/param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CZoom) As Boolean

            With objInfo


                If Not MagType.Equals(.MagType) Then
                    Return False
                End If
                ' Compared as text, so "True" and "true" differ here although IsAutoInfo reads
                ' both as True.
                If Not AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not XYZoom.Equals(.XYZoom) Then
                    Return False
                End If

            End With

            Return True
        End Function


        ''' <summary>
        ''' デフォルト値をset
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing CXYZoom object, so any caller holding that reference also sees X
            ' and Y go back to "1".
            myXYZoom.SetDefault()
        End Sub


#Region "Property"

        ''' <summary>独自：Elementタグの値を保存</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsAutoInfo() As Boolean
            Get
                ' CBool raises InvalidCastException when the text is not a Boolean or numeric
                ' form, such as an empty AutoInfo.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = value
            End Set
        End Property

#End Region

    End Class

End Namespace
