' Describes which pages to request in the DataObjectV31.Device.Common namespace: a Type string, a
' request range held in a CCommonOffsetRange, and a specified page string. The range starts as a
' new object. Copy copies the strings and rebuilds the range with its Copy. Equals checks Type,
' the range, then SpecifiedPage, and stops at the first difference.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonRequestPageCondition

#Region "Property"
        ''' <summary>
        ''' get or set Type element
        ''' </summary>
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' get or set RequestRange element
        ''' </summary>
        Private myRequestRange As New CCommonOffsetRange()
        ''' <summary>
        ''' As a nested object, the range needs Copy and Equals to go through CCommonOffsetRange,
        ''' unlike the string fields.
        ''' </summary>
        Public Property RequestRange() As CCommonOffsetRange
            Get
                Return myRequestRange
            End Get
            Set(ByVal value As CCommonOffsetRange)
                myRequestRange = value
            End Set
        End Property

        ''' <summary>
        ''' get or set SpecifiedPage element
        ''' </summary>
        Private mySpecifiedPage As String = ""
        Public Property SpecifiedPage() As String
            Get
                Return mySpecifiedPage
            End Get
            Set(ByVal value As String)
                mySpecifiedPage = value
            End Set
        End Property
#End Region

#Region "Methods"

        Public Function Copy() As CCommonRequestPageCondition
            Dim ret As CCommonRequestPageCondition = New CCommonRequestPageCondition
            With ret
                .Type = Type
                ' Calling Copy on the range keeps the new condition from sharing this one's Start
                ' and Length holder.
                .RequestRange = RequestRange.Copy
                .SpecifiedPage = SpecifiedPage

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
        Public Overloads Function Equals(ByVal objInfo As CCommonRequestPageCondition) As Boolean

            Dim Obj As CCommonRequestPageCondition = objInfo

            If Not Me.Type.Equals(Obj.Type) Then
                Return False
            End If

            ' Compares Start then Length through CCommonOffsetRange.Equals; if either side's range
            ' is Nothing, the call throws.
            If Not Me.RequestRange.Equals(Obj.RequestRange) Then
                Return False
            End If

            If Not Me.SpecifiedPage.Equals(Obj.SpecifiedPage) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
