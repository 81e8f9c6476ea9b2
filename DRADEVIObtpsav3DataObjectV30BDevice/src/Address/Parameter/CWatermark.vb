' Holds a watermark setting as three strings, Enable, Type and Density, plus a nested
' CPositionAdjust, all serialized by XmlSerializer under the Address.Parameter namespace. The
' constructor creates the nested object. Copy and Equals both call into it, so they expect
' PositionAdjust to be set. Unlike the vertical setting, Enable starts as an empty string, and
' there is no Boolean wrapper or reset method.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CWatermark

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myType As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myDensity As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return Me.myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                ' The setter keeps the reference it is given; assigning Nothing makes the later
                ' Copy and Equals calls on PositionAdjust throw NullReferenceException.
                Me.myPositionAdjust = value
            End Set
        End Property

        ''' <summary>
        '''   コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating the nested object here means a new watermark has a position object, and
            ' XmlSerializer, which runs this constructor before filling properties, leaves it in
            ' place when the XML omits that element.
            myPositionAdjust = New CPositionAdjust
        End Sub

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWatermark
            ' The strings are copied by assignment, and PositionAdjust is duplicated through its
            ' own Copy rather than assigned, so the copy gets its own nested object from that
            ' call.
            Dim ObjCopy As New CWatermark

            With ObjCopy
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                .PositionAdjust = Me.PositionAdjust.Copy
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
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            ' objInfo must not be Nothing. Enable, Type and Density are compared in order with
            ' ordinal String.Equals, and then the nested object is compared through
            ' CPositionAdjust's Equals; the first mismatch returns False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Density.Equals(.Density) Then
                    Return False
                End If
                If Not Me.PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If

                Return True

            End With
        End Function
    End Class
End Namespace
