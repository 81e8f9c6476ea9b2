' Holds scan file-name options: an On/Off switch text, a choice of appended text, and a free text.
' The constructor and the field initializers both set the defaults "Off", "DeviceName" and empty.
' Copy transfers the three strings, and Equals compares them ordinally. IsFunctionInitial is a
' Boolean view of the switch that is kept out of XML and that also turns an empty switch into
' "Off".
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType("ScanFileNameSetting")> Public Class CScanFileNameSetting
        Public Function Copy() As CScanFileNameSetting
            Dim objNew As New CScanFileNameSetting      ' Create Instance
            With objNew
                ' Me Class members copy
                .FunctionInitial = Me.FunctionInitial
                .AddString = Me.AddString
                .AnyString = Me.AnyString
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The switch is compared as raw text, so "" and "Off" differ
        ''' here even though both read False through IsFunctionInitial.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFileNameSetting) As Boolean
            With objInfo
                If (Me.FunctionInitial.Equals(.FunctionInitial) = False) Then Return (False)
                If (Me.AddString.Equals(.AddString) = False) Then Return (False)
                If (Me.AnyString.Equals(.AnyString) = False) Then Return (False)
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' Field initializers run before this body, so these assignments repeat the same defaults.
        ''' Changing a default means changing both places.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            myFunctionInitial = Common_Off
            myAddString = AddString_DeviceName
            myAnyString = String.Empty
        End Sub
        Public Const Common_On As String = "On"
        Public Const Common_Off As String = "Off"
        Public Const AddString_DeviceName As String = "DeviceName"
        ''' <summary>
        ''' AddString_DeviceName and AddString_AnyString name the two values the class defines for
        ''' AddString, but the AddString setter accepts any string.
        ''' </summary>
        Public Const AddString_AnyString As String = "AnyString"
        Private myFunctionInitial As String = Common_Off
        Private myAddString As String = AddString_DeviceName
        Private myAnyString As String = String.Empty
        Public Property FunctionInitial() As String
            Get
                Return (Me.myFunctionInitial)
            End Get
            Set(ByVal value As String)
                Me.myFunctionInitial = value
            End Set
        End Property

        <XmlIgnore()> Public Property IsFunctionInitial() As Boolean
            Get
                ' Reading the Boolean writes "Off" into an empty or Nothing switch, so
                ' FunctionInitial and Equals see "Off" afterwards instead of "". Example:
                ' instances holding "" and "Off" are unequal until this getter runs on the first
                ' one.
                If (String.IsNullOrEmpty(Me.myFunctionInitial)) Then Me.myFunctionInitial = Common_Off
                ' Only the exact text "On" reads True. "on", "True" or any other text reads False.
                If (Me.myFunctionInitial.Equals(Common_On)) Then
                    Return (True)
                End If
                Return (False)
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so a value set through the Boolean always matches
                ' Common_On or Common_Off exactly.
                If (value) Then
                    Me.myFunctionInitial = Common_On
                Else
                    Me.myFunctionInitial = Common_Off
                End If
            End Set
        End Property

        Public Property AddString() As String
            Get
                Return (Me.myAddString)
            End Get
            Set(ByVal value As String)
                Me.myAddString = value
            End Set
        End Property

        Public Property AnyString() As String
            Get
                Return (Me.myAnyString)
            End Get
            Set(ByVal value As String)
                Me.myAnyString = value
            End Set
        End Property
    End Class


End Namespace
