Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Tiff Setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CTiffSetting
        ''' <summary>
        ''' Auto Paper Select
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoPaperSelect As String = ""
        ''' <summary>
        ''' Image Position
        ''' </summary>
        ''' <remarks></remarks>
        Private myImagePosition As String = ""

        ''' <summary>
        ''' Auto Paper Select
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property AutoPaperSelect() As String
            Get
                Return Me.myAutoPaperSelect
            End Get
            Set(ByVal Value As String)
                Me.myAutoPaperSelect = Value
            End Set
        End Property
        ''' <summary>
        ''' Image Position
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property ImagePosition() As String
            Get
                Return Me.myImagePosition
            End Get
            Set(ByVal Value As String)
                Me.myImagePosition = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CTiffSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTiffSetting
            ' Both settings are strings, so the copy shares no changeable state with this object.
            Dim objInfo As New CTiffSetting()
            With objInfo
                .AutoPaperSelect = Me.AutoPaperSelect
                .ImagePosition = Me.ImagePosition
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTiffSetting) As Boolean
            ' objInfo must not be Nothing, and neither field may be Nothing. The check is ordinal
            ' and case-sensitive and stops at the first difference.
            With objInfo
                If Not Me.AutoPaperSelect.Equals(.AutoPaperSelect) Then
                    Return False
                End If
                If Not Me.ImagePosition.Equals(.ImagePosition) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
