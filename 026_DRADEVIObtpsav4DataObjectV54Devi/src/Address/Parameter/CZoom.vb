' Holds zoom settings: a magnification type string, an auto flag serialized as the element Auto,
' and a nested object with X/Y factors. The auto flag is kept as a string, and IsAutoInfo converts
' it to and from Boolean through Visual Basic's implicit conversions. Copy clones the nested
' factors through their own Copy, while SetDefault resets them in place rather than replacing the
' instance.
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(TypeName:="Zoom")> _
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

        <XmlElement(ElementName:="Auto")> _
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
            Me.myMagType = ""
            ' Assigning the Boolean False to a String field stores the text "False", which CBool
            ' in IsAutoInfo reads back as False.
            Me.myAutoInfo = False
            Me.myXYZoom = New CXYZoom()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CZoom
            Dim wRetWork As New CZoom

            With wRetWork
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' The nested object is cloned so the copy's factors can change without touching
                ' the source.
                .XYZoom = Me.XYZoom.Copy()
            End With

            Return wRetWork

        End Function


        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CZoom) As Boolean
            With objInfo
                If Me.MagType.Equals(.MagType) = False Then Return False
                ' Compared as text, so "True" and "true" differ here even though IsAutoInfo reads
                ' both as True.
                If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False

                If Me.XYZoom.Equals(.XYZoom) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        Public Sub SetDefault()
            myMagType = ""
            myAutoInfo = False
            ' Resets the existing nested object, so any outside reference taken from XYZoom also
            ' sees the reset values.
            myXYZoom.SetDefault()
        End Sub

        ''' <summary>Autoプロパティのbool化</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool parses the stored text, so the "True" and "False" written by the setter
                ' convert back to the same Boolean.
                Return CBool(Me.myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is converted implicitly and stored as the text "True" or "False".
                Me.myAutoInfo = value
            End Set
        End Property

    End Class

End Namespace
