' Holds the main form's construction, disposal and the state its other parts share: designer
' controls, the timed-cook flags, per-probe arrays, rolling graph buffers and helper objects for
' telnet, timing, file logging, alarms, settings and fire control. Helper objects declared with
' New are created when the form is constructed; others stay Nothing until assigned.
Imports System.Web
Imports Twitterizer
Imports ZedGraph
Imports System.Runtime.InteropServices
Imports System.Threading
Imports WMPLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StokerLog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent builds the designer controls, so WithEvents handlers on them cannot fire
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, not during finalization, and
            ' only if the designer created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if releasing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RefreshDataFromStokerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TempPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HTTPCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MailSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FireVarLabel As System.Windows.Forms.Label
    Friend WithEvents FireVar As System.Windows.Forms.Label
    Friend WithEvents StabilityLabel As System.Windows.Forms.Label
    Friend WithEvents FuelUsageLabel As System.Windows.Forms.Label
    Friend WithEvents FireUsage As System.Windows.Forms.Label
    Friend WithEvents TimedCookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimedCookEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents TimedCookRemainingTime As System.Windows.Forms.TextBox
    Friend WithEvents TimedCookFutureTemp As System.Windows.Forms.TextBox
    Friend WithEvents EnableTwitter As System.Windows.Forms.CheckBox
    Friend WithEvents TwitterSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TwitterTimer As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TimedCookTempLabel As System.Windows.Forms.Label
    Friend WithEvents TimedCookTimeLabel As System.Windows.Forms.Label
    Friend WithEvents RampTempsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RampedCook As System.Windows.Forms.CheckBox
    Friend WithEvents RestorPreviousCookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' A VB upper bound of 4 gives five flags, indexed 0 through 4.
    ''' </summary>
    Public TimedFired(4) As Boolean
    Private Const SEM_FAILCRITICALERRORS As Integer = 1
    ''' <summary>
    ''' Shared, so every StokerLog instance uses this one Mail object.
    ''' </summary>
    Public Shared MyMail As Mail
    Public AxWindowsMediaPlayer As WMPLib.WindowsMediaPlayer
    Public CaptionmousePt As Point

#Region "Form Stuff"

    Friend WithEvents sdlgTextFile As SaveFileDialog
    Friend WithEvents odlgTextFile As OpenFileDialog
    Friend WithEvents Options_Load As Form

    ''' <summary>
    ''' Field initializers like these run before the constructor body, so these objects already
    ''' exist when InitializeComponent runs.
    ''' </summary>
    Public lid As New AutoLid
    Public RampData As New ramp
    Public save As New save
    Public PostString As String = ""
    Public FirstCallToRamp As Boolean = True
    Public maxtemp As Integer = 250
    Public mintemp As Integer = 999
    ''' <summary>
    ''' Upper bound 16 gives 17 slots, indexed 0 through 16; reg and PolyReg below use the same
    ''' range.
    ''' </summary>
    Public probedisplaypointer(16) As ProbeDisplay
    Public regression As RegressionClass
    Public regressiontemp As Double = 40
    Public reg(16) As RegressionClass
    Public PolyReg(16) As regressionobject
    Public TimeToRead As Integer = 0
    Public simulating As Boolean
    Public KeepWarmPercent As Integer
#End Region

#Region "Globals"

#Region "Temp Graph Globals"

    Public threshold As BoxObj
    Public thresholdDrawn As Boolean = False
    Public lastThreshold As Integer

    ''' <summary>
    ''' ZedGraph rolling lists hold up to 5000 points; once full, each new point replaces the
    ''' oldest, so memory stays bounded during long logs.
    ''' </summary>
    Private Fire1 As New RollingPointPairList(5000)
    Private list00 As New RollingPointPairList(5000)

    Private Fan1 As New RollingPointPairList(5000)
    Private listfan2 As New RollingPointPairList(5000)

    Public updateXaxis As Single = 0
    ''' <summary>
    ''' Declared without a type, so the literal makes it an Integer; Const at class level is private
    ''' by default.
    ''' </summary>
    Const GraphHorizontalTime = 600

#End Region

    Public StartLogTime As DateTime
    Public postweb As New postweb
    Public FireOldTarget As Integer
    Public GraphFirstTime As Boolean = True
    ''' <summary>
    ''' Dim at class level makes this field private, unlike the Public flags around it.
    ''' </summary>
    Dim FirstAfterHTTP As Boolean = True
    Public SecondWindowUp As Boolean = False
    Public HTTPOnly As Boolean = False
    ''' <summary>
    ''' Set once quitting is confirmed. Exiting raises Closing again on every open window, so the
    ''' question is then not asked again. Shared, because exiting disposes this window first.
    ''' </summary>
    Public Shared Quitting As Boolean = False

    ''' <summary>
    ''' Typed as Object, so every member call on these four helpers is late-bound and checked only
    ''' at run time; a misspelled member fails when called, not at compile time.
    ''' </summary>
    Public telnet As Object = New Telnet
    Public TempTimer As Object = New TempTimer
    Public Filelog As Object = New FileLog
    Public alarms As Object = New Alarms

#End Region

    Public fieldcolor As Color
    Public Settings As New Settings
    ''' <summary>
    ''' Neither fire controller is created by these declarations; both are Nothing until assigned.
    ''' </summary>
    Public FireControl As FireControl
    Public FireControl2 As FireControl
    Public Recalling As Boolean = False

End Class
