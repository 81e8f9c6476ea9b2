' Holds a watermark setting as three strings, Enable, Type and Density, plus a nested
' CPositionAdjust that a new instance creates up front. Copy takes the strings as they are and
' asks the nested object for its own Copy, so the result does not hold the original's
' CPositionAdjust reference. Equals checks the strings in order with ordinal text compares. It
' then hands the nested objects to CPositionAdjust.Equals and returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' CWatermark
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Watermark")> _
    Public Class CWatermark

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myDensity As String = ""
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property


        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myPositionAdjust As New CPositionAdjust
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWatermark
            'copy
            Dim myData As New CWatermark

            With myData
                .Enable = Enable
                .Type = Type
                .Density = Density
                ' Copies the nested object through its own Copy. Assigning the reference instead
                ' would let edits to the copy change the original.
                .PositionAdjust = PositionAdjust.Copy
            End With

            Return myData

        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト/param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWatermark) As Boolean

            With objInfo

                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not Density.Equals(.Density) Then
                    Return False
                End If
                ' Equality of the nested part is whatever CPositionAdjust.Equals decides for the
                ' two instances.
                If Not PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If


            End With

            Return True

        End Function

    End Class
End Namespace
