// Stand-in for the multimedia library's convert object, the COM server behind IltmmConvert1 to
// IltmmConvert12, which can't be had here. It converts nothing: it keeps the convert state that
// StartConvert, PauseConvert, RunConvert and StopConvert change, and writes each of those calls,
// with the state it leaves, to the log file that OpenLogFile opened, until CloseLogFile.
using System;
using System.IO;

namespace LTMMLib
{
    public class ltmmConvert : IltmmConvert12
    {
        string state = "stopped";
        StreamWriter log;

        void Change(string call, string newState)
        {
            state = newState;
            if (log != null) log.WriteLine(call + ": " + state);
        }

        public void StartConvert() { Change("StartConvert", "started"); }
        public void PauseConvert() { Change("PauseConvert", "paused"); }
        public void RunConvert() { Change("RunConvert", "running"); }
        public void StopConvert() { Change("StopConvert", "stopped"); }

        public void OpenLogFile(string FileName, int Flags)
        {
            CloseLogFile();
            log = new StreamWriter(FileName);
        }

        public void CloseLogFile()
        {
            if (log != null) log.Dispose();
            log = null;
        }

        // Not offered by the stand-in.
        public bool HasDialog(int Dialog) { throw new NotSupportedException(); }
        public void ShowDialog(int Dialog, int hWnd) { throw new NotSupportedException(); }
        public void SetNotifyWindow(int hWnd, int Msg) { throw new NotSupportedException(); }
        public void ResetSource() { throw new NotSupportedException(); }
        public void ResetTarget() { throw new NotSupportedException(); }
        public object GetSubObject(int ObjType) { throw new NotSupportedException(); }
        public void EditGraph() { throw new NotSupportedException(); }
        public object GetSubObjectDispatch(int ObjType) { throw new NotSupportedException(); }
        public void SaveSettingsToStream(object TargetStream, int Flags) { throw new NotSupportedException(); }
        public void SaveSettingsToFile(string TargetFile, int Flags) { throw new NotSupportedException(); }
        public void LoadSettingsFromStream(object sourcestream, int Flags) { throw new NotSupportedException(); }
        public void LoadSettingsFromFile(string sourcefile, int Flags) { throw new NotSupportedException(); }
        public bool CanSaveObjectSettings(int Flags) { throw new NotSupportedException(); }
        public double EstimateOutputSize(double Duration) { throw new NotSupportedException(); }
        public int EstimateOutputBitRate() { throw new NotSupportedException(); }
        public void ToggleFullScreenMode() { throw new NotSupportedException(); }
        public void SetVideoWindowPos(int Left, int Top, int Width, int Height) { throw new NotSupportedException(); }
        public void SaveStillBitmap(string FileName, int Format, int Quality, int Flags, int TimeOut) { throw new NotSupportedException(); }
    }
}
