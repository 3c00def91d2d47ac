using System.Collections.Generic;
using LTMMLib;
using Xunit;

/// <summary>
/// Each version of the convert interface repeats the members of the one it derives from, so an
/// object of the newest version answers through every version.
/// </summary>
public class ConvertInterfaceTests
{
    class Converter : IltmmConvert12
    {
        public readonly List<string> Calls = new List<string>();
        public readonly object Sub = new object();
        public bool HasDialog(int Dialog) { Calls.Add("HasDialog " + Dialog); return Dialog == 1; }
        public void ShowDialog(int Dialog, int hWnd) { }
        public void StartConvert() { Calls.Add("StartConvert"); }
        public void SetNotifyWindow(int hWnd, int Msg) { }
        public void StopConvert() { Calls.Add("StopConvert"); }
        public void ResetSource() { }
        public void ResetTarget() { }
        public object GetSubObject(int ObjType) { return ObjType == 512 ? Sub : null; }
        public void EditGraph() { }
        public object GetSubObjectDispatch(int ObjType) { return GetSubObject(ObjType); }
        public void SaveSettingsToStream(object TargetStream, int Flags) { }
        public void SaveSettingsToFile(string TargetFile, int Flags) { }
        public void LoadSettingsFromStream(object sourcestream, int Flags) { }
        public void LoadSettingsFromFile(string sourcefile, int Flags) { }
        public bool CanSaveObjectSettings(int Flags) { return true; }
        public double EstimateOutputSize(double Duration) { return Duration * 1000; }
        public int EstimateOutputBitRate() { return 8000; }
        public void PauseConvert() { }
        public void RunConvert() { }
        public void ToggleFullScreenMode() { }
        public void SetVideoWindowPos(int Left, int Top, int Width, int Height) { }
        public void SaveStillBitmap(string FileName, int Format, int Quality, int Flags, int TimeOut) { Calls.Add("SaveStillBitmap " + FileName); }
        public void OpenLogFile(string FileName, int Flags) { Calls.Add("OpenLogFile " + FileName); }
        public void CloseLogFile() { }
    }

    [Fact]
    public void EveryVersionReachesTheSameConverter()
    {
        var converter = new Converter();
        IltmmConvert1 v1 = converter;
        IltmmConvert4 v4 = converter;
        IltmmConvert9 v9 = converter;
        IltmmConvert11 v11 = converter;

        v1.StartConvert();
        Assert.True(((IltmmConvert2)v1).HasDialog(1));
        Assert.Same(converter.Sub, ((IltmmConvert3)v1).GetSubObject(512));
        Assert.Same(converter.Sub, v4.GetSubObjectDispatch(512));
        v9.SaveStillBitmap("still.bmp", 0, 0, 0, -1);
        Assert.Equal(2000.0, ((IltmmConvert10)v9).EstimateOutputSize(2));
        v11.OpenLogFile("convert.log", 0);
        ((IltmmConvert12)v1).StopConvert();

        Assert.Equal(new[] { "StartConvert", "HasDialog 1", "SaveStillBitmap still.bmp", "OpenLogFile convert.log", "StopConvert" }, converter.Calls);
    }
}
