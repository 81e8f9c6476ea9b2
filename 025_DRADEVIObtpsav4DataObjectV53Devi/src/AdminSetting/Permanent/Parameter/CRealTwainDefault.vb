' Wraps a single panel-lock timeout string, serialized under the XML type name RealTwainDefault.
' Copy returns a new instance holding the same string, and Equals compares the string ordinally.
Option Strict On
Option Explicit On
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType("RealTwainDefault")> Public Class CRealTwainDefault
        Public Function Copy() As CRealTwainDefault
            Dim objNew As New CRealTwainDefault      ' Create Instance


            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' My Class members copy
                .PanelLockTimeOut = Me.PanelLockTimeOut
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' A Nothing argument throws NullReferenceException instead of returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRealTwainDefault) As Boolean
            With objInfo

                If (Me.PanelLockTimeOut.Equals(.PanelLockTimeOut) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function

        ''' <summary>
        ''' The value starts empty and is held as text, so "60" and "060" count as different in
        ''' Equals.
        ''' </summary>
        Private myPanelLockTimeOut As String = ""              ' パネルロックタイムアウト              

        Public Property PanelLockTimeOut() As String
            Get
                Return (myPanelLockTimeOut)
            End Get
            Set(ByVal Value As String)
                myPanelLockTimeOut = Value
            End Set
        End Property
    End Class

End Namespace
