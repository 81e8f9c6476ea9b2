' Wraps a single nested CSendDetailModeDefault object, serialized under the XML type name
' ScanDefault. Copy and Equals both hand off to that object's own Copy and Equals.
Option Strict On
Option Explicit On
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType("ScanDefault")> Public Class CScanDefault
        ''' <summary>
        ''' Created with the instance, so SendDetailMode is set unless a caller assigns Nothing,
        ''' which would make Copy and Equals throw NullReferenceException.
        ''' </summary>
        Private mySendDetailMode As New CSendDetailModeDefault       '内容
        Public Property SendDetailMode() As CSendDetailModeDefault
            Get
                Return (mySendDetailMode)
            End Get
            Set(ByVal Value As CSendDetailModeDefault)
                mySendDetailMode = Value
            End Set
        End Property
        Public Function Copy() As CScanDefault
            Dim objNew As New CScanDefault      ' Create Instance

            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  
                .SendDetailMode = Me.SendDetailMode.Copy()

                ' My Class members copy
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, or reading .SendDetailMode throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanDefault) As Boolean
            With objInfo
                If (Me.SendDetailMode.Equals(.SendDetailMode) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function
    End Class
End Namespace
