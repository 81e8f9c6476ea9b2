' Holds two string settings, Tti and Rti, each meant to be one of the text constants Off, Inside
' or Outside, in a form XmlSerializer can write under the namespace given on the class. Copy
' builds a fresh instance from the current values, and the typed Equals compares those values.
' Together they let a caller keep a snapshot and later test whether either setting changed.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' TTI/RTI設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CInformation
        ''' <summary>
        ''' The default texts match Tti_OutSide and Rti_Off, but the setters accept any string, so a
        ''' value outside the constants is kept exactly as given.
        ''' </summary>
        Private myTti As String = "Outside"
        Private myRti As String = "Off"
        Public Const Tti_Off As String = "Off"
        Public Const Tti_InSide As String = "Inside"
        Public Const Tti_OutSide As String = "Outside"

        Public Const Rti_Off As String = "Off"
        Public Const Rti_InSide As String = "Inside"
        Public Const Rti_OutSide As String = "Outside"

        ' TTI
        Public Property Tti() As String
            Get
                Return myTti
            End Get
            Set(ByVal Value As String)
                myTti = Value
            End Set
        End Property

        ' RTI
        Public Property Rti() As String
            Get
                Return myRti
            End Get
            Set(ByVal Value As String)
                myRti = Value
            End Set
        End Property
        ''' <summary>
        '''  copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CInformation
            Dim objInfo As New CInformation

            With objInfo
                .Tti = Me.Tti
                .Rti = Me.Rti
            End With
            Return objInfo
        End Function
        ''' <summary>
        '''  equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInformation) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "outside" and "Outside" count as
                ' different; the argument must not be Nothing, since its members are read here.
                If Not Tti.Equals(.Tti) = True Then
                    Return False
                End If
                If Not Rti.Equals(.Rti) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
