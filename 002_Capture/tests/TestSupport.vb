Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Drives the program as its user does: the main window built by its constructor and shown, the
''' message loop pumped, and each modal dialog answered by clicking one of its buttons.
''' </summary>
Friend Module TestSupport
    Public ReadOnly Work As String = IO.Path.Combine(IO.Path.GetTempPath(), "capture-tests")
    Public ReadOnly CaptureFolder As String = IO.Path.Combine(Work, "avi")
    Public ReadOnly QuickFolder As String = IO.Path.Combine(Work, "quick")
    Public Const SettingsKey As String = "Software\TALDANEX_UF10"
    Public Const SettingsPath As String = "HKEY_CURRENT_USER\Software\TALDANEX_UF10\"

    Sub Pump(ByVal ms As Integer)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While clock.ElapsedMilliseconds < ms
    End Sub

    Function PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 15000) As Boolean
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do Until condition()
            If clock.ElapsedMilliseconds > ms Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Leaves the settings as RegistryMake writes them, with the folders in the test folder, then
    ''' the given name and value pairs.
    ''' </summary>
    Sub SaveSettings(ByVal ParamArray values() As Object)
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        If IO.Directory.Exists(Work) Then IO.Directory.Delete(Work, True)
        IO.Directory.CreateDirectory(CaptureFolder)
        Dim pairs = New Object() {"CapturePath", CaptureFolder, "QuickSave", QuickFolder}.Concat(values).ToArray()
        For i = 0 To pairs.Length - 1 Step 2
            Registry.SetValue(SettingsPath, CStr(pairs(i)), pairs(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' A stored setting, read by the key's full name as the program reads it: under Mono a key
    ''' opened from CurrentUser by this name keeps a stale copy of the values.
    ''' </summary>
    Function Setting(ByVal name As String) As String
        Return CStr(Registry.GetValue(SettingsPath, name, Nothing))
    End Function

    ''' <summary>
    ''' The main window shown, once StartupFunction has run. Module state that an earlier window
    ''' changed and no setting restores is put back as a new start finds it (ResetState).
    ''' </summary>
    Function StartMain() As MainForm
        ResetState()
        Dim f As New MainForm
        f.Show()
        Assert.True(PumpUntil(Function() TALDANEXModule.demoThread IsNot Nothing), "StartupFunction did not finish")
        Return f
    End Function

    Sub ResetState()
        TALDANEXModule.done = True
        TALDANEXModule.demoThread = Nothing
        TALDANEXModule.g_Recording = False
        TALDANEXModule.CaptureStatus = False
        TALDANEXModule.PanelIndex = True
        TALDANEXModule.ControlIndex = False
    End Sub

    Sub CloseMain(ByVal f As MainForm)
        If Not f.IsDisposed Then f.Close()
        Pump(300)
    End Sub

    ''' <summary>
    ''' Runs action while a timer waits for a dialog to open and clicks its button captioned
    ''' button, after prepare has set its fields. Returns the dialog's caption, Nothing when none
    ''' opened.
    ''' </summary>
    Function Answer(ByVal button As String, ByVal action As Action, Optional ByVal prepare As Action(Of Form) = Nothing) As String
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim caption As String = Nothing
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each opened In Application.OpenForms.Cast(Of Form)().Except(before).ToList()
                    Dim target = FindButton(opened, button)
                    If opened.Visible AndAlso target IsNot Nothing Then
                        timer.Stop()
                        caption = opened.Text
                        If prepare IsNot Nothing Then prepare(opened)
                        target.PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return caption
    End Function

    Private Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return CType(child, Button)
            Dim inner = FindButton(child, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The files the program saved into folder. It joins folder and name with a backslash, which
    ''' is a plain character in a Unix file name: there the file stands beside the folder.
    ''' </summary>
    Function SavedIn(ByVal folder As String, ByVal pattern As String) As String()
        Dim prefix = IO.Path.GetFileName(folder) & "\"
        Return IO.Directory.GetFiles(IO.Path.GetDirectoryName(folder)).
            Where(Function(p) IO.Path.GetFileName(p).StartsWith(prefix) AndAlso
                      Text.RegularExpressions.Regex.IsMatch(IO.Path.GetFileName(p).Substring(prefix.Length), "^" & pattern & "$")).ToArray()
    End Function

    ''' <summary>
    ''' A key as the window receives it, whichever control has the focus (KeyPreview).
    ''' </summary>
    Sub Press(ByVal window As Form, ByVal key As Keys)
        CallHidden(GetType(Control), "OnKeyDown", window, New KeyEventArgs(key))
    End Sub

    ''' <summary>
    ''' Calls the protected or private method name that declaring holds, on target: what the
    ''' framework calls when an event comes, or a step of the program that nothing public reaches.
    ''' </summary>
    Sub CallHidden(ByVal declaring As Type, ByVal name As String, ByVal target As Object, ByVal ParamArray args() As Object)
        declaring.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' The frame rate, the number of frames indexed and the video handler of an AVI file.
    ''' </summary>
    Function AviInfo(ByVal file As String) As (Rate As Double, Frames As Integer, Handler As String)
        Dim data = IO.File.ReadAllBytes(file)
        Dim ascii = Text.Encoding.ASCII.GetString(data)
        Assert.Equal("RIFF", ascii.Substring(0, 4))
        Assert.Equal("AVI ", ascii.Substring(8, 4))
        Dim strh = ascii.IndexOf("strh")
        Dim rate = BitConverter.ToInt32(data, strh + 32) / BitConverter.ToInt32(data, strh + 28)
        Dim idx1 = ascii.LastIndexOf("idx1")
        Dim frames = 0
        For entry = idx1 + 8 To idx1 + 8 + BitConverter.ToInt32(data, idx1 + 4) - 16 Step 16
            If ascii.Substring(entry, 4) = "00dc" Then frames += 1
        Next
        Return (rate, frames, ascii.Substring(strh + 12, 4))
    End Function
End Module
