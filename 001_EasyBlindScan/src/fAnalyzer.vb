Imports EasyBlindScan.mod_VARS
Imports ZedGraph

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fAnalyzer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTSInfo As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlOverVideo As Windows.Forms.Panel
    Friend WithEvents PlayAVToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenTSFileToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents TakeScreenshotToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As Windows.Forms.ToolStripSeparator
    Friend WithEvents Button5 As Windows.Forms.Button
    Friend WithEvents SetBISSDCWKeyToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetCWBISSKeyMenuItem As Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Starts as Keys.None, the zero value of the enum.
    ''' </summary>
    Dim lastKey As Windows.Forms.Keys

    ''' <summary>
    ''' Public, so code outside this form can read and set it directly.
    ''' </summary>
    Public VideoModeStatus As fAnalyzer.VideoOutputMode

    Dim bHiloSignal As Boolean
    Dim TuneFreq As Double
    Dim TunePol As Double

    ''' <summary>
    ''' Public Long fields that code outside this form may set; both start at 0.
    ''' </summary>
    Public TimeStampStart As Long
    Public TimeStampStop As Long

    ''' <summary>
    ''' These ZedGraph panes stay Nothing until assigned, so none of their members can be used
    ''' before then.
    ''' </summary>
    Private myPane As GraphPane
    Private myIQPane As GraphPane
    ''' <summary>
    ''' Boolean fields start as False.
    ''' </summary>
    Private CreateGraph As Boolean

    Private Existe1 As Boolean

    Private myRFPane As GraphPane

    Private mouseOffset As Point

End Class
