' Wraps a single CRealTwainDefault, serialized under the XML type name Function. Copy gives the
' new instance the result of the nested object's Copy, and Equals hands off to the nested Equals.
Option Strict On
Option Explicit On
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType("Function")> Public Class CScanPermanentFunction
        ''' <summary>
        ''' Created with the instance. Assigning Nothing would make Copy and Equals throw
        ''' NullReferenceException.
        ''' </summary>
        Private myRealTwainDefault As New CRealTwainDefault       'RealTWAIN
        Public Property RealTwainDefault() As CRealTwainDefault
            Get
                Return (myRealTwainDefault)
            End Get
            Set(ByVal Value As CRealTwainDefault)
                myRealTwainDefault = Value
            End Set
        End Property
        Public Function Copy() As CScanPermanentFunction
            Dim objNew As New CScanPermanentFunction      ' Create Instance

            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy
                .RealTwainDefault = Me.RealTwainDefault.Copy()

                ' My Class members copy
            End With

            ' Return new object
            Return (objNew)
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, or reading .RealTwainDefault throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanPermanentFunction) As Boolean
            With objInfo
                If (Me.RealTwainDefault.Equals(.RealTwainDefault) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function
    End Class
End Namespace
