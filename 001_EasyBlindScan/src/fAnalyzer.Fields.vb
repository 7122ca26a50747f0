' Holds the fAnalyzer form's per-instance state, plus its construction and disposal: the
' constructor builds the designer controls, and Dispose releases the designer's component
' container before the base form cleans up.
Imports ZedGraph
Imports System.Diagnostics
Imports LibVLCSharp.Shared
Imports System.ComponentModel
Imports System.Net.WebRequestMethods

Partial Public Class fAnalyzer
    Inherits System.Windows.Forms.Form

    Private lockThis As New Object
    Private LastScannedTP As New mod_VARS.ManualTuner
    Public BLScanExParams As New BLScanExParamsStr
    Public my_snr_chk As New snr_chk
    Private mis_recover As New List(Of Byte)
    Private CreateGraph1 As Boolean = False
    Private StartTimeStamp As Long = 0
    Private CurvesIDs() As String = {""}

    ''' <summary>
    ''' VB array bounds are upper indexes, so loadtables has five flags (0–4) and alreadyload has
    ''' eight (0–7).
    ''' </summary>
    Private loadtables(4) As Boolean
    Private alreadyload(7) As Boolean
    Private isMouseDown As Boolean = False
    Private current_vol As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
