' Holds watermark print settings as three strings plus a nested position adjustment, and provides
' copy and value comparison. Copy duplicates the strings and asks the nested CPositionAdjust for
' its own Copy rather than assigning the source's reference. Equals checks the strings in order
' with exact, case-sensitive matching, then hands the last check to the nested object's Equals.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>透かし印刷</summary>
    ''' <remarks></remarks>
    <XmlType("Watermark")> Public Class CWatermark
        ''' <summary>
        ''' Raw enable text. The constructor starts it empty rather than at an On or Off value, and
        ''' this class offers no Boolean view of it.
        ''' </summary>
        Private myEnable As String
        Private myType As String
        Private myDensity As String
        ''' <summary>
        ''' The constructor creates this object, so a new watermark has a position adjustment for
        ''' Copy and Equals to call into. Both call its members, so it must not be set to Nothing
        ''' through the property.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust

#Region "プロパティ"
        ''' <summary>文字列項目 </summary>
        ''' <remarks>ComOnOffEnabledXXXX</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>透かしタイプ</summary>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>透かし濃度(ビット項目数:1桁) </summary>
        ''' <remarks></remarks>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property
        ''' <summary>文字位置調整</summary>
        ''' <remarks></remarks>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            Enable = ""
            Type = ""
            Density = ""
            PositionAdjust = New CPositionAdjust
        End Sub
#End Region
#Region "基本メソッド"
        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CWatermark
            Dim obj As New CWatermark

            With obj
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                .PositionAdjust = Me.PositionAdjust.Copy
            End With

            Return obj
        End Function

        ''' <summary>値比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：値一致　False：値不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            ' The argument must not be Nothing, and neither may any string field on either side,
            ' because each check calls Equals on the value directly. The first field that differs
            ' ends the comparison.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Density.Equals(.Density) = False Then
                    Return False
                End If
                If Me.PositionAdjust.Equals(.PositionAdjust) = False Then
                    Return False
                End If

                Return True
            End With
        End Function
#End Region
    End Class
End Namespace
