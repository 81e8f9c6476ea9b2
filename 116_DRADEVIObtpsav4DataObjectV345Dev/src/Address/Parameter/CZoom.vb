' Holds a zoom setting made of a magnification type string, an auto flag kept as text and a nested
' CXYZoom, and serializes it to XML as type "Zoom". IsAutoInfo gives a Boolean view over the same
' text field that AutoInfo exposes. Copy and Equals handle the nested part through CXYZoom's own
' methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter

Namespace Address.Parameter
    <Xml.Serialization.XmlType("Zoom")> _
    Public Class CZoom
        Private myMagType As String = ""
        ''' <summary>
        ''' 倍率種類を取得または設定する
        ''' </summary>
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal Value As String)
                myMagType = Value
            End Set
        End Property

        ''' <summary>
        ''' Assigning False to this String field stores the text "False", so both a new instance and
        ''' SetDefault leave AutoInfo as "False", which IsAutoInfo reads back as False.
        ''' </summary>
        Private myAutoInfo As String = False
        ''' <summary>
        ''' 倍率自動・エリアセンサー情報を取得または設定する
        ''' </summary>
        <System.Xml.Serialization.XmlElement("Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property

        Private myXYZoom As New CXYZoom()
        ''' <summary>
        ''' XY倍率情報を取得または設定する
        ''' </summary>
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal Value As CXYZoom)
                myXYZoom = Value
            End Set
        End Property

        Public Function Copy() As CZoom
            Dim objResult As New CZoom()
            With objResult
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                .XYZoom = Me.XYZoom.Copy()
            End With
            Copy = objResult
        End Function

        ''' <summary>
        ''' The strings compare with ordinal, case-sensitive String.Equals, so an AutoInfo of "true"
        ''' (for example from XML) and one of "True" are unequal even though IsAutoInfo reads both
        ''' as True. objInfo and Me's strings must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CZoom) As Boolean
            With objInfo
                If Not Me.MagType.Equals(.MagType) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.XYZoom.Equals(.XYZoom) Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function

        Public Sub SetDefault()
            Me.myMagType = ""
            Me.myAutoInfo = False
            Me.myXYZoom.SetDefault()
        End Sub

        ''' <summary>
        ''' 倍率自動・エリアセンサーがONであるかを取得または設定する
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case and numeric text such as "0"
                ' or "1". Any other text, including an empty string, throws InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean always writes "True" or "False", which replaces whatever text
                ' AutoInfo held before.
                myAutoInfo = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
