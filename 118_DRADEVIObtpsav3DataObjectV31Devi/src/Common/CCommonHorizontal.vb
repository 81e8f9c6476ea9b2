' Describes one horizontal adjustment with three strings, an enable value, a direction and a
' value, and serves as the Horizontal part of CCommonPositionAdjust. All three start empty. Copy
' copies them, and Equals compares Enable, Direction and Value in that order with ordinal string
' equality.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonHorizontal

#Region "Property"
        ''' <summary>
        ''' get or set Enable element
        ''' </summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Direction element
        ''' </summary>
        Private myDirection As String = ""
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Value element
        ''' </summary>
        Private myValue As String = ""
        ''' <summary>
        ''' Inside the setter, value names the parameter, not this property, because VB names ignore
        ''' case and the parameter hides the property within the accessor; the assignment therefore
        ''' stores the incoming text.
        ''' </summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' The copy shares only immutable strings, so CCommonPositionAdjust.Copy gets an
        ''' independent horizontal part from this call.
        ''' </summary>
        Public Function Copy() As CCommonHorizontal
            Dim ret As CCommonHorizontal = New CCommonHorizontal
            With ret
                .Enable = Enable
                .Direction = Direction
                .Value = Value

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
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean

            ' Any difference in the three strings, even in case, makes a whole
            ' CCommonPositionAdjust compare unequal, since its Equals uses this result.
            Dim Obj As CCommonHorizontal = objInfo

            If Not Me.Enable.Equals(Obj.Enable) Then
                Return False
            End If
            If Not Me.Direction.Equals(Obj.Direction) Then
                Return False
            End If
            If Not Me.Value.Equals(Obj.Value) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
