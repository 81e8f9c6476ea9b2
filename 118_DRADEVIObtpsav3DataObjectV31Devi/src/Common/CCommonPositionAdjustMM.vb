' Holds a position adjustment as four flat strings: a horizontal adjust and value, then a vertical
' adjust and value. CCommonPositionAdjust, by contrast, nests CCommonHorizontal and
' CCommonVertical objects. All four strings start empty. Copy copies them across, and Equals
' compares them ordinally in horizontal-then-vertical order, returning False at the first
' mismatch.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonPositionAdjustMM

#Region "Property"
        ''' <summary>
        ''' get or set HorizontalAdjust element
        ''' </summary>
        Private myHorizontalAdjust As String = ""
        ''' <summary>
        ''' Stored as text, so whatever setting word this carries is compared by exact spelling,
        ''' including case.
        ''' </summary>
        Public Property HorizontalAdjust() As String
            Get
                Return myHorizontalAdjust
            End Get
            Set(ByVal value As String)
                myHorizontalAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' get or set HorizontalValue element
        ''' </summary>
        Private myHorizontalValue As String = ""
        ''' <summary>
        ''' The value is not parsed: "1", "1.0" and "+1" are three different values for Equals.
        ''' </summary>
        Public Property HorizontalValue() As String
            Get
                Return myHorizontalValue
            End Get
            Set(ByVal value As String)
                myHorizontalValue = value
            End Set
        End Property

        ''' <summary>
        ''' get or set VerticalAdjust element
        ''' </summary>
        Private myVerticalAdjust As String = ""
        Public Property VerticalAdjust() As String
            Get
                Return myVerticalAdjust
            End Get
            Set(ByVal value As String)
                myVerticalAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' get or set VerticalValue element
        ''' </summary>
        Private myVerticalValue As String = ""
        Public Property VerticalValue() As String
            Get
                Return myVerticalValue
            End Get
            Set(ByVal value As String)
                myVerticalValue = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' Strings are immutable, so copying the four references gives an independent object.
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjustMM
            Dim ret As CCommonPositionAdjustMM = New CCommonPositionAdjustMM
            With ret
                .HorizontalAdjust = HorizontalAdjust
                .HorizontalValue = HorizontalValue
                .VerticalAdjust = VerticalAdjust
                .VerticalValue = VerticalValue
            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean

            ' A Nothing argument throws at HorizontalAdjust. A field set to Nothing on this
            ' instance throws at its own check, while a Nothing field on the argument only gives
            ' False.
            Dim Obj As CCommonPositionAdjustMM = objInfo

            If Not Me.HorizontalAdjust.Equals(Obj.HorizontalAdjust) Then
                Return False
            End If
            If Not Me.HorizontalValue.Equals(Obj.HorizontalValue) Then
                Return False
            End If
            If Not Me.VerticalAdjust.Equals(Obj.VerticalAdjust) Then
                Return False
            End If
            If Not Me.VerticalValue.Equals(Obj.VerticalValue) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
