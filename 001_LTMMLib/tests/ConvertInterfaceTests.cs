using System;
using System.IO;
using LTMMLib;
using Xunit;

/// <summary>
/// Each version of the convert interface repeats the members of the one it derives from, so an
/// object of the newest version answers through every version.
/// </summary>
public class ConvertInterfaceTests
{
    [Fact]
    public void TheExampleCallsTheObjectThroughTheNewestAndOlderVersions()
    {
        var printed = new StringWriter();
        var console = Console.Out;
        Console.SetOut(printed);
        ConvertExample.Program.Main();
        Console.SetOut(console);

        Assert.EndsWith(string.Join(Environment.NewLine, "StartConvert: started", "PauseConvert: paused", "RunConvert: running",
            "StopConvert: stopped", "StartConvert: started", "StopConvert: stopped", ""), printed.ToString());
    }

    [Fact]
    public void TheVersionsTheExampleLeavesOutReachTheSameObject()
    {
        string logFile = Path.GetTempFileName();
        IltmmConvert12 convert = new ltmmConvert();
        ((IltmmConvert11)convert).OpenLogFile(logFile, 0);
        ((IltmmConvert1)convert).StartConvert();
        ((IltmmConvert9)convert).PauseConvert();
        ((IltmmConvert10)convert).RunConvert();
        ((IltmmConvert3)convert).StopConvert();
        convert.CloseLogFile();

        Assert.Equal(new[] { "StartConvert: started", "PauseConvert: paused", "RunConvert: running", "StopConvert: stopped" }, File.ReadAllLines(logFile));
    }
}
