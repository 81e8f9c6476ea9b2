' Holds two string settings, Enable and Side, that XmlSerializer reads and writes, with helpers to
' clone, compare and reset them. Both start as empty strings, and SetDefault writes those same
' values back, so the constructor and SetDefault must change together.
Option Strict On
Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CInOutSide
        Private myEnable As String
        Private mySide As String

        ''' <summary>
        ''' Profile機能 の有効設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Side() As String
            Get
                Return Me.mySide
            End Get
            Set(ByVal Value As String)
                Me.mySide = Value
            End Set
        End Property

        Public Sub New()
            Me.myEnable = ""
            Me.mySide = ""
        End Sub

        ''' <summary>
        ''' Builds a separate instance. The strings are assigned directly because .NET strings
        ''' cannot be changed in place.
        ''' </summary>
        Public Function Copy() As CInOutSide
            Dim objInOutSide As New CInOutSide
            With objInOutSide
                .Enable = Me.Enable
                .Side = Me.Side
            End With

            Return objInOutSide
        End Function

    #Region " Equals "

        ''' <summary>
        ''' Compares ordinally and case-sensitively, and stops at the first field that differs.
        ''' objInfo must not be Nothing. A Nothing Enable or Side on this instance raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInOutSide) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Side.Equals(.Side) Then Return False
            End With
            Return True
        End Function

    #End Region


        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            myEnable = ""
            mySide = ""
        End Sub

    End Class
End Namespace
