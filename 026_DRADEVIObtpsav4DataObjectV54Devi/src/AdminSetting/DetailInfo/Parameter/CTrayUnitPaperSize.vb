' Describes the paper size a tray holds: a size code string, a dimension object and a feed
' direction string, each stored without validation. Copy keeps the strings and duplicates the
' dimension through its own Copy. Equals compares the three in order and stops at the first
' difference. CTray calls both methods for its PaperSize, so a change here changes how trays are
' copied and compared.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' ‘Ø‚É‹L‰¯‚³‚ê‚Ä‚¢‚é—ì‚Ì‹ó‚«î•ñ
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="PaperSize")> _
    Public Class CTrayUnitPaperSize

        ''' <summary>
        ''' —ì‚Ì‹ó‚«
        ''' </summary>
        ''' <remarks>“Á’¥’Ù’l(Paper.SizeCode—v‘f)</remarks>
        Private mySizeCode As String = ""
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
        End Property

        ''' <summary>
        ''' —ì‚Ì‹ó‚«‚ÌdimensionˆÊ’u
        ''' </summary>
        Private myDimension As CCommonDimension = New CCommonDimension
        ''' <summary>
        ''' Created eagerly because Copy and Equals call members on it. Setting it to Nothing makes
        ''' both throw NullReferenceException.
        ''' </summary>
        Public Property Dimension() As CCommonDimension
            Get
                Return Me.myDimension
            End Get
            Set(ByVal value As CCommonDimension)
                Me.myDimension = value
            End Set
        End Property

        ''' <summary>
        ''' —ì‚Ì‹ó‚«Š´•ûŒü
        ''' </summary>
        ''' <remarks>“Á’¥’Ù’l( long‚Ü‚½‚Í short )</remarks>
        Private myFeedDirection As String = ""
        Public Property FeedDirection() As String
            Get
                Return Me.myFeedDirection
            End Get
            Set(ByVal value As String)
                Me.myFeedDirection = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Strings are shared as-is since they are immutable. The dimension goes through
        ''' CCommonDimension.Copy rather than being handed over by reference.
        ''' </summary>
        Public Function Copy() As CTrayUnitPaperSize
            Copy = New CTrayUnitPaperSize()
            With Copy
                .SizeCode = SizeCode
                .Dimension = Dimension.Copy()
                .FeedDirection = FeedDirection
            End With
        End Function

        '-------------------------------------------------------------------
        '@Function  :   Equals
        '@Date      :   2005.07.28
        '@Parameter :   Byval  objInfo     as CTrayUnitPaperSize
        '@Return    :   Boolean True/False    ‘äŠrŒ‹‰Ê
        '@Explain   :   ,‘äŠrˆ—
        '-------------------------------------------------------------------

        Public Function Equals(ByVal objInfo As CTrayUnitPaperSize) As Boolean
            ' objInfo must not be Nothing. The strings compare ordinally and case-sensitively, so
            ' feed direction values that differ only in letter case are unequal. The dimension
            ' check uses CCommonDimension's Equals.
            With objInfo
                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If

                If Me.Dimension.Equals(.Dimension) = False Then
                    Return False
                End If

                If Me.FeedDirection.Equals(.FeedDirection) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
