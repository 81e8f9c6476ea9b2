' Holds one TSI information entry: an Enable string, a NotExistSpecifiedBox string and a single
' CTsiSetting exposed through SetTsiInf. The constructor sets defaults, Copy builds a new instance
' whose nested setting comes from CTsiSetting's own Copy, and Equals compares the three values in
' order, stopping at the first mismatch.
#Region " Option Definitions "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Definitions "
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
#End Region

Namespace AdminSetting.Permanent
    Public Class CTsiInf

#Region " Member Variables "
        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myTsiSetting As CTsiSetting
#End Region

#Region "Property"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' RG-0829
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' RG-0827
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' RG-0825
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property SetTsiInf() As CTsiSetting
            Get
                ' SetTsiInf is the only accessor for myTsiSetting; Copy and Equals both go through
                ' it.
                Return myTsiSetting
            End Get
            Set(value As CTsiSetting)
                myTsiSetting = value
            End Set
        End Property
#End Region

#Region " Constructor "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Initializes the instannce.
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' Enable holds CStr(False), the text "False"; NotExistSpecifiedBox defaults to
            ' "Print", and the nested setting is a new instance, so no field starts as Nothing.
            myEnable = CStr(False)
            myNotExistSpecifiedBox = "Print"
            myTsiSetting = New CTsiSetting()
        End Sub

#End Region

#Region " Public Method "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy this instance of <see cref="CTsiInf"></see> 
        ''' to a new instance of <see cref="CTsiInf"></see> .
        ''' </summary>
        ''' <returns>The cloned <see cref="CTsiInf">
        ''' </see> object</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CTsiInf
            Dim objCTsiInf As New CTsiInf()
            With objCTsiInf
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                ' .Copy without parentheses calls CTsiSetting's Copy method; it throws
                ' NullReferenceException if SetTsiInf has been set to Nothing.
                .SetTsiInf = Me.SetTsiInf.Copy
            End With

            Return objCTsiInf
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals a instance of <see cref="CTsiInf"></see>
        ''' to another the instance of <see cref="CTsiInf"></see> 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True if equals, otherwise false</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
            ' objInfo must not be Nothing; string fields use ordinal, case-sensitive
            ' String.Equals, so "False" and "false" count as different.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then
                    Return False
                End If
                ' The nested setting is compared by CTsiSetting's own Equals, and a Nothing
                ' SetTsiInf on this instance throws here.
                If Me.SetTsiInf.Equals(.SetTsiInf) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region
    End Class
End Namespace
