' A start-and-length range held as two strings. CCommonObtainCondition reuses it for its offset
' and index ranges, and CCommonRequestPageCondition for its request range. Copy copies both
' strings, and Equals compares them ordinally.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonOffsetRange

#Region "Property"
        ''' <summary>
        ''' get or set Start element
        ''' </summary>
        Private myStart As String = ""
        ''' <summary>
        ''' Nothing ties Start to Length or requires digits; a new range holds empty strings, and
        ''' "0" differs from "".
        ''' </summary>
        Public Property Start() As String
            Get
                Return myStart
            End Get
            Set(ByVal value As String)
                myStart = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Length element
        ''' </summary>
        Private myLength As String = ""
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal value As String)
                myLength = value
            End Set
        End Property
#End Region

#Region "Methods"

        Public Function Copy() As CCommonOffsetRange
            Dim ret As CCommonOffsetRange = New CCommonOffsetRange
            With ret
                .Start = Start
                .Length = Length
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
        Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean

            ' Start is tested before Length; a Nothing argument, as when a parent's range property
            ' is Nothing, throws here.
            Dim Obj As CCommonOffsetRange = objInfo

            If Not Me.Start.Equals(Obj.Start) Then
                Return False
            End If
            If Not Me.Length.Equals(Obj.Length) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
