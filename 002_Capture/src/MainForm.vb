' Declares the designer half of the application's main form. It holds the WithEvents controls and
' timers, the numeric capture constants, and a set of public fields that any code holding the form
' can read or change. The constructor builds the controls through InitializeComponent. The Dispose
' override releases the component container and then lets the base form finish its own cleanup.
#Region "Imports"

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports AxLTMMLib.AxltmmCaptureCtrl
Imports LMDSKernelLib2
Imports System.Diagnostics.Process
Imports System.Math


#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs MyBase.Dispose even when disposing the container throws, so the
        ' base form's handle and resources are always released.
        Try
            ' components stays Nothing when no designer component needed a container. When
            ' disposing is False, managed objects are left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, Handles clauses elsewhere in the partial class can
    ''' attach to them. Reassigning a field moves its handlers to the new object.
    ''' </summary>
    Friend WithEvents DeviceTimer As System.Windows.Forms.Timer
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents lbStatusStrip As System.Windows.Forms.Label
    Friend WithEvents USBTimer As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbResolution As System.Windows.Forms.Label
    Friend WithEvents lbFramerate As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuPanel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelQuick As System.Windows.Forms.Panel
    Friend WithEvents RecordTimer As System.Windows.Forms.Timer
    Friend WithEvents ControlTimer As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents HidePlOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFit As System.Windows.Forms.Button
    Friend WithEvents btn100 As System.Windows.Forms.Button
    Friend WithEvents btn50 As System.Windows.Forms.Button
    Friend WithEvents btnStretch As System.Windows.Forms.Button
    Friend WithEvents btnTool As System.Windows.Forms.Button
    Friend WithEvents PlRecording As System.Windows.Forms.Panel
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents RecordingTimer As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button

#Region "Constant"
    ' Device modes
    Private Const ltmmCapture_Mode_Still As Integer = 6

    ' Play object
    Private Const ltmmPlay_Object_SelVideoProcessor As Integer = &H200

    ' Inhibit state
    Private Const ltmmCapture_Mode_InhibitRun As Long = &H1000000

    ' Reflects operating conditions
    Private Const ltmmCapture_State_Pending As Long = 3
    Private Const ltmmCapture_State_Running As Long = 4

    Private Const ltmmCapture_StillFormat_BMP = 0
    Private Const ltmmCapture_StillFormat_JPEG444 = 2

#End Region

    ''' <summary>
    ''' Field initializers run before the constructor body, so MControl receives this form before
    ''' InitializeComponent has created any of its controls.
    ''' </summary>
    Public MiniControl As New MControl(Me)

    Public RecordFrame As Integer
    Public RecordMJPG As Integer

    ''' <summary>
    ''' These fields are public, so code outside the form can read and set them. g_DisplayMode
    ''' starts at 2 and g_FullMode starts False.
    ''' </summary>
    Public g_USB11 As Boolean = False
    Public g_PrimaryWidth As Integer
    Public g_PrimaryHeight As Integer
    Public g_SecondaryWidth As Integer
    Public g_SecondaryHeight As Integer
    Public g_FullMode As Boolean = False
    Public g_DisplayMode As Integer = 2


    Public g_AppExit As Boolean = False
    Public CropFilterindex As Boolean = False

    ''' <summary>
    ''' These are separate hour, minute and second counters kept as plain integers. They start at
    ''' zero with the form.
    ''' </summary>
    Private Timehour As Integer
    Private Timemin As Integer
    Private Time As Integer
    Private Timesec As Integer

    Private FDivx_index As Integer = 0
    Private LDivx_index As Integer = 0
    Private Xvid_index As Integer = 0
    Private MAdpcm_index As Integer = 0
    Private MP3_index As Integer = 0
    Private OSIndex As Boolean = True
    Public ClipIndex As Boolean = True
    Public tagrecord As Boolean
    Private index2 As Boolean = True
    Private index3 As Boolean = True

    Public XPosi As Integer = 0
    Public YPosi As Integer = 0

    Private CapturePath As String

    Public DeviceName As String
    Public DeviceIndex As Integer

    ''' <summary>
    ''' PD and document are two independent PrintDocument instances, each created with the form.
    ''' Each can carry its own print handlers.
    ''' </summary>
    Private WithEvents PD As New PrintDocument
    Private pKernel As LMDSKernel2
    Public MainThread As Threading.Thread
    Private nTestCnt As Integer

    Private WithEvents document As New PrintDocument
    Public QuicksaveKey As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before any code touches the designer fields, because until then
    ''' they are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
