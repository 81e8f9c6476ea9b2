' Describes one paper tray as a plain data object: identity and type strings, a nested paper size,
' media and width strings, a current level and custom paper data. XmlSerializer can read and write
' it through the public read/write properties. Copy builds a field-by-field duplicate and Equals a
' field-by-field comparison. Both walk the same eight properties in the same order, so a property
' added to the class must be added to both to keep them in step.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' Sets the XML type name to Tray; with no other attributes, each public read/write property is
    ''' written as a child element of the same name.
    ''' </summary>
    <XmlType("Tray")>
    Public Class CTray

        ''' <summary>
        ''' Candidate values for the Type property; the setter stores any string, so these are not
        ''' enforced here, and Equals compares Type ordinally against whatever was set.
        ''' </summary>
        Public Const TrayType_FixedTray As String = "FixedTray"
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        Public Const TrayType_Lct As String = "Lct"
        Public Const TrayType_Lcc As String = "Lcc"
        Public Const TrayType_MultiManual As String = "MultiManual"

        ''' <summary>
        ''' Strings start as empty and nested objects as new instances, so a freshly constructed
        ''' tray can be copied or compared without Nothing checks; a property later set to Nothing
        ''' makes Copy or Equals throw on that member.
        ''' </summary>
        Private myTrayID As String = ""
        Private myType As String = ""
        Private myName As String = ""
        Private myPaperSize As CTrayUnitPaperSize = New CTrayUnitPaperSize
        Private myWide As String = ""
        Private myMediaType As String = ""
        Private myCurrentLevel As CCommonPaperCurrentLevel = New CCommonPaperCurrentLevel
        Private myCustomPaperData As CCustomPaperData = New CCustomPaperData

        Public Property TrayID() As String
            Get
                Return (myTrayID)
            End Get
            Set(ByVal value As String)
                myTrayID = value
            End Set
        End Property


        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return (myPaperSize)
            End Get
            Set(ByVal value As CTrayUnitPaperSize)
                myPaperSize = value
            End Set
        End Property

        Public Property Wide() As String
            Get
                Return (myWide)
            End Get
            Set(ByVal value As String)
                myWide = value
            End Set
        End Property

        Public Property MediaType() As String
            Get
                Return (myMediaType)
            End Get
            Set(ByVal value As String)
                myMediaType = value
            End Set
        End Property

        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return (myCurrentLevel)
            End Get
            Set(ByVal value As CCommonPaperCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        Public Property CustomPaperData() As CCustomPaperData
            Get
                Return (myCustomPaperData)
            End Get
            Set(ByVal value As CCustomPaperData)
                myCustomPaperData = value
            End Set
        End Property

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTray

            ' Strings are immutable and assigned directly; the three nested objects go through
            ' their own Copy methods instead of being assigned by reference.
            Dim objCopyDest As New CTray
            With objCopyDest
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                .PaperSize = Me.PaperSize.Copy
                .Wide = Me.Wide
                .MediaType = Me.MediaType
                .CurrentLevel = Me.CurrentLevel.Copy
                .CustomPaperData = Me.CustomPaperData.Copy
            End With

            Return objCopyDest

        End Function


        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean

            ' objInfo must not be Nothing, because the first access to .TrayID would throw. Checks
            ' run in declaration order and stop at the first mismatch.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so a TrayID of "Tray1" against
                ' "tray1" returns False here.
                If Me.TrayID.Equals(.TrayID) = False Then
                    Return False
                End If

                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If

                ' The argument is typed CTrayUnitPaperSize, so this binds to that class's
                ' field-by-field Equals overload rather than Object.Equals.
                If Me.PaperSize.Equals(.PaperSize) = False Then
                    Return False
                End If

                If Me.Wide.Equals(.Wide) = False Then
                    Return False
                End If

                If Me.MediaType.Equals(.MediaType) = False Then
                    Return False
                End If

                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then
                    Return False
                End If

                If Me.CustomPaperData.Equals(.CustomPaperData) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class
End Namespace
