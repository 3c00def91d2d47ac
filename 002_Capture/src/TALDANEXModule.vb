' Holds application-wide settings and runtime state as public module fields that any form can read
' and set, so values persist for the life of the process. Also declares native entry points:
' register access, init, release, I2C transfers and bus selection in etLib2.dll, plus kernel32 and
' user32 helpers for debug output, local time, library loading and window styles. MJPEGHigh is the
' only routine with a body; it makes one register write through this interface.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices

Module TALDANEXModule
    Public AudioCodec As Integer = 0
    Public g_capturedo As Boolean = False

    Public WindowRatio As Integer = 2
    Public MPEGQuality As Integer = 16


    ''' <summary>
    ''' Eight 16-bit fields in the Win32 SYSTEMTIME order, so GetLocalTime can fill the structure in
    ''' place.
    ''' </summary>
    Public Structure SYSTEMTIME
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDayOfWeek As Short
        Dim wDay As Short
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
        Dim wMilliseconds As Short
    End Structure
    Public strKeypath12 As String
    Public ControlIndex As Boolean = False
    Public controlF3 As Boolean = True
    Public ControlHideTime As Boolean = True
    Public FrameRateNumber As Integer = 15
    ''' <summary>
    ''' ByRef passes the address of the caller's Integer, so a read stores its result in the
    ''' variable passed; index and count go to the DLL unchanged.
    ''' </summary>
    Public Declare Function etLib2_RegRead Lib "etLib2.dll" (ByVal index As Integer, ByVal count As Integer, ByRef pValue As Integer) As Integer
    Public Declare Function etLib2_RegWrite Lib "etLib2.dll" (ByVal index As Integer, ByVal count As Integer, ByRef pValue As Integer) As Integer

    Public Declare Function etLib2_Init Lib "etLib2.dll" () As Boolean
    Public Declare Function etLib2_Release Lib "etLib2.dll" () As Boolean
    ''' <summary>
    ''' The sub-address and data lengths are passed separately from the ByRef Byte arguments, so the
    ''' DLL learns the size of each buffer only from those counts.
    ''' </summary>
    Public Declare Function etLib2_I2cRead Lib "etLib2.dll" (ByVal I2cAddr As Integer, ByVal SubAddrLen As Integer, ByRef pSubAddr As Byte, ByVal DataLen As Integer, ByRef pValue As Byte) As Integer
    Public Declare Function etLib2_I2cWrite Lib "etLib2.dll" (ByVal I2cAddr As Integer, ByVal SubAddrLen As Integer, ByRef pSubAddr As Byte, ByVal DataLen As Integer, ByRef pValue As Byte) As Integer

    Public Declare Sub etLib2_SelectI2cBus Lib "etLib2.dll" (ByVal I2cBusType As Byte, ByVal bReadStopFlag As Byte)

    ''' <summary>
    ''' Declare without Auto marshals the String as ANSI, which matches the OutputDebugStringA
    ''' alias.
    ''' </summary>
    Public Declare Sub OutputDebugString Lib "kernel32" Alias "OutputDebugStringA" (ByVal lpOutputString As String)

    Public PanelIndex As Boolean = True
    Public g_Recording As Boolean = False
    Public Resolution As Boolean
    Public strKeypath As String

    Public PictureRate As Integer = 1

    Public AudioDeviceIndex As Boolean = True
    Public dialog As New System.Windows.Forms.Control
    Public strFolderPath As String
    Public TimeLimit As String
    Public SnapshotQual As Integer


    Public returnValue As Integer
    Public returnvalue2 As Integer
    Public FrameRateNum As Integer
    Public FrameRateNum2 As Integer
    Public FrameRateNum3 As Integer
    Public szFileName1 As String
    Public IMG As System.Drawing.Image
    Public GPLS As Graphics
    Public ModeChange As Boolean

    Public PortraitrateVGA As Long
    Public PortraitrateSXGA As Long
    Public PortraitLeftVGA As Long
    Public PortraitLeftSXGA As Long
    Public PortraitRightSXGA As Long
    Public PortraitRightVGA As Long
    Public PortTextWidth As Long
    Public PortTextHeight As Long

    Public SourceWidth As Integer
    Public SourceHeight As Integer

    Public AutoCaptureFrame As Integer
    Public AutoCaptureTime As Integer

    Public ControlLeft As Double
    Public ControlTop As Double
    Public MiniControlLeft As Double
    Public MiniControlTop As Double
    Public CaptureStatus As Boolean
    Public HidePanelTime As Integer
    Public TimeLapseInterval As Integer

    Public HideTime As Integer = 0

    Public HideOSD As Boolean = False
    Public done As Boolean = True
    Public demoThread As Threading.Thread = Nothing
    ' Declare the MainRecord form as the main form.
    Public MainRecord As New MainForm
    Public ForceHide As Boolean = False

    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode LoadLibrary; the returned handle feeds
    ''' GetProcAddress and FreeLibrary.
    ''' </summary>
    Private Declare Auto Function LoadLibrary Lib "kernel32" Alias "LoadLibrary" ( _
        ByVal LibFilePath As String) As Integer

    Private Declare Function GetProcAddress Lib "kernel32" ( _
        ByVal ModuleHandle As Integer, _
        ByVal ProcName As String) As Integer

    Private Declare Function FreeLibrary Lib "kernel32" ( _
        ByVal ModuleHandle As Integer) As Integer

    ''' <summary>
    ''' DllImport routes calls to user32, so the empty body never runs.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetWindowLong")> _
    Public Function SetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' SetLastError lets Marshal.GetLastWin32Error report the cause after a failed call.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetWindowLong", SetLastError:=True)> _
    Public Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="GetCapture")> _
    Public Function GetCapture() As IntPtr
    End Function

    Public Declare Sub GetLocalTime Lib "kernel32" (ByRef lpSystemTime As SYSTEMTIME)

    ''' <summary>
    ''' Writes the value 16 to register index 58 with a count of 1; the returned status is kept only
    ''' in the local result.
    ''' </summary>
    Public Sub MJPEGHigh()
        Dim result As Integer
        Dim value As Integer = 16
        result = etLib2_RegWrite(58, 1, value)
    End Sub


End Module
