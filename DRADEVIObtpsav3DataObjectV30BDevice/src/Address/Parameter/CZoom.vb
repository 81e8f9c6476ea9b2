' Holds a zoom setting: a magnification type string, an AutoInfo flag kept as text, and a nested
' CXYZoom holding the two factors. The constructor creates the nested object, and Copy, Equals and
' SetDefault each call the matching CXYZoom method, so XYZoom must be set when they run.
' IsAutoInfo is kept out of XML and converts AutoInfo between its text and a Boolean.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CZoom

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myMagType As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myAutoInfo As String = Boolean.FalseString

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(ByVal value As String)
                myAutoInfo = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myXYZoom As CXYZoom

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                ' The reference is stored as given; Nothing here makes Copy, Equals and SetDefault
                ' throw when they call into it.
                myXYZoom = value
            End Set
        End Property


        ''' <summary>
        '''   コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating CXYZoom here gives X and Y their "1" defaults before any XML is read into
            ' the object.
            myXYZoom = New CXYZoom
        End Sub

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CZoom
            Dim ObjCopy As New CZoom

            With ObjCopy
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' XYZoom.Copy builds a separate CXYZoom, so changing the copy's factors leaves
                ' this object's factors unchanged.
                .XYZoom = Me.XYZoom.Copy
            End With

            Return ObjCopy
        End Function

        ''' <summary>
        '''   同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>true 
        '''          ：和比較する両方同一　
        '''          false
        '''          ：和比較する両方同一をないです</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            ' objInfo must not be Nothing. MagType and AutoInfo use ordinal String.Equals, so
            ' "False" and "false" differ; the factors are then compared by CXYZoom.Equals.
            With objInfo
                If Not Me.MagType.Equals(.MagType) Then
                    Return False
                End If
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not Me.XYZoom.Equals(.XYZoom) Then
                    Return False
                End If

                Return True

            End With
        End Function

        ''' <summary>
        ''' Resets the nested CXYZoom in place instead of replacing it, so any code holding that
        ''' instance sees X and Y return to "1".
        ''' </summary>
        Public Sub SetDefault()

            ' MagType
            myMagType = ""

            ' AutoInfo
            myAutoInfo = Boolean.FalseString

            'XYZoom
            myXYZoom.SetDefault()

        End Sub

        ''' <summary>
        ''' CBool reads "False" as False and "True" as True; text it cannot convert, for example "",
        ''' raises InvalidCastException. Setting stores CStr of the value, which is "True" or
        ''' "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return CBool(myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                myAutoInfo = CStr(value)
            End Set
        End Property
    End Class
End Namespace
