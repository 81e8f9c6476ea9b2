' Keeps an auto-erase setting as three strings: an on/off flag, a type and a density. The flag
' starts as Boolean.FalseString ("False"), while type and density start empty. Copy moves all
' three into a new object and Equals compares them in the same order, so a field added to one must
' be added to the other.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' XmlTypeAttribute places the type in the stated XML namespace, so serialized documents depend
    ''' on that string staying the same.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoErase
#Region "Member"

        ''' <summary>
        ''' 設定情報
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' Type情報
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' Density情報
        ''' </summary>
        Private myDensity As String = ""


#End Region

#Region "Property"
        ''' <summary>
        ''' 設定情報
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Type情報
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property
        ''' <summary>
        ''' Density情報
        ''' </summary>
        Public Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal Value As String)
                Me.myDensity = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自身のコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoErase
            Dim Info As New CAutoErase
            With Info
                ' Enable is stored as text, so "False" and "false" are different values here and
                ' in Equals, which uses ordinal String.Equals.
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
            End With
            Return Info

        End Function

        ''' <summary>
        ''' 等しいかどうか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>等しいかどうか</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean

            ' Returns False at the first unequal field; objInfo must not be Nothing.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If Density.Equals(.Density) = False Then Return False
            End With
            Return True

        End Function

#End Region

    End Class
End Namespace
