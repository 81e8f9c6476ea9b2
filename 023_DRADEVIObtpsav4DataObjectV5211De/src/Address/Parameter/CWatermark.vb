Namespace Address.Parameter

    ''' <summary>
    ''' Watermark
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Watermark")> Public Class CWatermark

#Region "private member"
        ''' <summary>
        ''' Watermark settings. The text fields start as "" and PositionAdjust is created with the
        ''' object. There is no SetDefault here, and CTextPrintInfo.SetDefault leaves the watermark
        ''' untouched.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myDensity As String = ""
        Private myPositionAdjust As New CPositionAdjust
#End Region 'private member
#Region "functions of property"
        ''' <summary>
        ''' Enableプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Typeプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' Densityプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property

        ''' <summary>
        ''' PositionAdjustプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
        End Property

#End Region 'functions of property

#Region "conts"
#End Region 'conts
#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWatermark
            Dim myWatermark As New CWatermark()
            With myWatermark
                .Enable = Enable
                .Type = Type
                .Density = Density
                ' PositionAdjust goes through its own Copy so the two watermarks never share it.
                .PositionAdjust = PositionAdjust.Copy
            End With
            Return myWatermark
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWatermark) As Boolean
            With objInfo
                ' Unlike CStamp, Enable is compared as raw text here, so "True" and "true" differ.
                ' This object's fields and PositionAdjust must be non-Nothing, and the first
                ' difference returns False.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Type.Equals(.Type) = False Then
                    Return False
                End If

                If Density.Equals(.Density) = False Then
                    Return False
                End If

                If PositionAdjust.Equals(.PositionAdjust) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region 'functions of method
#Region "private function"
#End Region 'private function
    End Class 'Watermark

End Namespace
