Option Strict On
Option Explicit On

Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' XmlType sets only the namespace, so the type keeps its class name in XML. Changing the
    ''' namespace string changes the XML that is written and expected on read.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo
        Private myPdlType As String
        Private myVersion As String
        Private myControllerInfo As String

        '**********************************************************************
        ' Data declaration 
        '----------------------------------------------------------------------
        ' field name            : data type     :comment 
        '----------------------------------------------------------------------
        ' myPdlType          : String        :Property of PdlType
        ' myVersion          : String        :Property of Version
        ' myControllerInfo      : String        :Property of ControllerInfo
        '**********************************************************************

        '**********************************************************************
        ' Property procedure
        '**********************************************************************
        Public Property PdlType() As String
            Get
                Return myPdlType
            End Get
            Set(ByVal Value As String)
                myPdlType = Value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        Public Property ControllerInfo() As String
            Get
                Return myControllerInfo
            End Get
            Set(ByVal Value As String)
                myControllerInfo = Value
            End Set
        End Property

        '**********************************************************************
        ' Constructor procedure
        '**********************************************************************
        Public Sub New()
            'initialize all fields
            myPdlType = ""
            ' All three start as "" so that Equals can call String.Equals on them without a
            ' Nothing check.
            myVersion = ""
            myControllerInfo = ""
        End Sub

        '**********************************************************************
        ' Name              : Copy
        ' Function type     : CPdlInfo
        ' Behavior          : make copy object of myself.
        ' Parameter         : (in) 
        ' Return value      : Copied objects of myself.
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Copy() As CPdlInfo
            ' All members are strings, so assigning the references is enough for an independent
            ' copy.
            Dim objPdlInfo As CPdlInfo

            'generate instance
            objPdlInfo = New CPdlInfo()

            'copy all field
            With objPdlInfo
                .PdlType = myPdlType
                .Version = myVersion
                .ControllerInfo = myControllerInfo
            End With

            'return copy object
            Return objPdlInfo

        End Function

        '**********************************************************************
        ' Name              : Equals
        ' Function type     : Boolean
        ' Behavior          : Determine whether the specified object is equal 
        '                     to myself. .
        ' Parameter         : (in) objInfo: Object to compare with myself
        ' Return value      : True: match / False: Not match
        ' Common structures : N/A
        ' Remarks           : N/A
        '**********************************************************************
        Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            ' objInfo must not be Nothing. Version is compared as text, so "1.0" and "1.00" are
            ' unequal.
            Dim objOther As CPdlInfo

            'if all field are the same, return true.
            objOther = objInfo
            With objOther
                'check all field
                If Not (PdlType.Equals(.PdlType)) Then
                    Return False
                End If
                If Not (Version.Equals(.Version)) Then
                    Return False
                End If
                If Not (ControllerInfo.Equals(.ControllerInfo)) Then
                    Return False
                End If
            End With
            'return value
            Return True

        End Function

    End Class
End Namespace

