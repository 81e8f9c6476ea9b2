Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【CHdd】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Hdd")> _
    Public Class CHdd
        ''' <summary>
        ''' Installed is stored as text. IsInstalled below reads and writes this same field.
        ''' </summary>
        Private myInstalled As String
        Private myCapacity As String

        Public Sub New()

            ' The empty defaults let Equals run without a Nothing check. The empty Installed value
            ' reads through IsInstalled as not installed.
            myInstalled = ""
            myCapacity = ""

        End Sub

#Region "Installed"
        ''' <summary>
        ''' Installed
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property
#End Region

#Region "Capacity"
        ''' <summary>
        ''' Capacity
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal Value As String)
                myCapacity = Value
            End Set
        End Property
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.HDDクラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHdd
            Dim [myClass] As New CHdd
            With [myClass]
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHdd) As Boolean
            ' objInfo must not be Nothing. Both fields compare ordinally and case-sensitively.
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Capacity.Equals(.Capacity) Then Return False
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the Installed string is
        ''' serialized, and both views share myInstalled.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsInstalled() As Boolean
            Get
                ' CBool accepts "True", "False" or numeric text. The empty default reads as not
                ' installed.
                If String.IsNullOrEmpty(Me.myInstalled) Then
                    Return False
                End If
                Return CBool(Me.myInstalled)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", which the getter converts back.
                myInstalled = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
