' Holds zoom settings: a magnification type string, an auto flag kept as text, and a nested
' CXYZoom. The flag is serialized from AutoInfo as the element Auto and read or written as a
' Boolean through the XmlIgnore property IsAutoInfo, using CBool and CStr. Copy and SetDefault
' both reach into the nested CXYZoom through its own Copy and SetDefault.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="Zoom")> _
    Public Class CZoom

#Region "variables"

        Private myMagType As String
        Private myAutoInfo As String

        Private myXYZoom As CXYZoom

#End Region

#Region " Properties "

        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(Value As String)
                myMagType = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized under the element name Auto. It defaults to CStr(False), which is the text
        ''' False.
        ''' </summary>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return myAutoInfo
            End Get
            Set(Value As String)
                myAutoInfo = Value
            End Set
        End Property

        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(Value As CXYZoom)
                myXYZoom = Value
            End Set
        End Property

#End Region

#Region "public function"

        Public Sub New()
            MyBase.New()
            myMagType = ""
            myAutoInfo = CStr(False)

            myXYZoom = New CXYZoom()

        End Sub

        Public Function Copy() As CZoom
            Dim objInfo As New CZoom()
            With objInfo
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo

                ' XYZoom.Copy builds a new CXYZoom, so the copy holds its own nested object
                ' instead of sharing this one.
                .XYZoom = Me.XYZoom.Copy()
            End With

            Return (objInfo)

        End Function

        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean

            With objInfo
                If (Me.MagType.Equals(.MagType) = False) Then
                    Return False
                End If
                If (Me.AutoInfo.Equals(.AutoInfo) = False) Then
                    Return False
                End If

                If (Me.XYZoom.Equals(.XYZoom) = False) Then
                    Return False
                End If

            End With

            Return True
        End Function
        ''' <summary>
        ''' Resets XYZoom in place instead of replacing it. Any other holder of the same CXYZoom
        ''' reference sees the reset, and a Nothing XYZoom throws here.
        ''' </summary>
        Public Sub SetDefault()

            myMagType = ""
            myAutoInfo = CStr(False)

            myXYZoom.SetDefault()

        End Sub

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool accepts True or False in any letter case and numeric text such as 0
                ' (False) or 1 (True). Any other text raises InvalidCastException.
                Return CBool(myAutoInfo)
            End Get
            Set(Value As Boolean)
                ' Writes True or False, which CBool reads back unchanged.
                myAutoInfo = CStr(Value)
            End Set
        End Property
#End Region

    End Class
   
End Namespace
