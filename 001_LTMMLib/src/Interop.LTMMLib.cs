/*
 * Declares the managed view of a COM conversion object and of the collections a capture program
 * reads devices, compressors, processors and capture sizes from. The convert interfaces form one
 * chain, 12 → 11 → 10 → 9 → 4 → 3 → 2 → 1. Each version repeats every member of its base, in the
 * same order, before adding its own, because the runtime lays out a ComImport interface's vtable
 * only from the members that interface declares. Every member keeps one DispId across all
 * versions, so a late-bound call by DispId reaches the same method whichever version is held. A
 * call that returns a failing HRESULT surfaces as an exception, since no member uses PreserveSig.
 */
namespace LTMMLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Version 10 adds no members: its 22 members repeat version 9 in the same order. The Guid is
    /// the interface ID used when the object is queried for this version, so a cast to it fails on
    /// an object that does not implement it. Inserting, removing or reordering a member here shifts
    /// every later vtable slot and sends calls through this interface to the wrong method.
    /// </summary>
    [ComImport, Guid("0016109F-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(4160)]
    public interface IltmmConvert10 : IltmmConvert9
    {
        /// <summary>
        /// With no MarshalAs on it, a bool return in a COM interface method is marshaled as
        /// VARIANT_BOOL, so HasDialog yields a plain true or false for the given Dialog number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        bool HasDialog([In] int Dialog);
        /// <summary>
        /// The owner window travels as a 32-bit int rather than an IntPtr, so a handle must be
        /// narrowed to int before the call; Dialog uses the same numbering as HasDialog.
        /// </summary>
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowDialog([In] int Dialog, [In] int hWnd);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void StartConvert();
        /// <summary>
        /// Takes a window handle and a message number, both as plain ints, for the object to be
        /// told about conversion events.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void SetNotifyWindow([In] int hWnd, [In] int Msg);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        void StopConvert();
        [DispId(25), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetSource();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(26)]
        void ResetTarget();
        /// <summary>
        /// The returned interface pointer arrives as an object wrapper for a COM object; the caller
        /// casts it to whatever interface the ObjType number selects.
        /// </summary>
        [DispId(28), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetSubObject([In] int ObjType);
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall)]
        void EditGraph();
        /// <summary>
        /// Takes the same ObjType number as GetSubObject at DispId 28 but returns an IDispatch
        /// pointer, which suits late-bound callers.
        /// </summary>
        [DispId(0x2b), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetSubObjectDispatch([In] int ObjType);
        /// <summary>
        /// Takes the stream as a bare IUnknown, so any COM object can be passed as the stream; the
        /// Flags value goes through unchanged.
        /// </summary>
        [DispId(50), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveSettingsToStream([In, MarshalAs(UnmanagedType.IUnknown)] object TargetStream, [In] int Flags);
        /// <summary>
        /// The path crosses as a BSTR, the string form COM expects for automation methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x33)]
        void SaveSettingsToFile([In, MarshalAs(UnmanagedType.BStr)] string TargetFile, [In] int Flags);
        /// <summary>
        /// The counterpart of SaveSettingsToStream at DispId 50: settings written there with given
        /// Flags are read back here from a stream object passed the same way.
        /// </summary>
        [DispId(0x34), MethodImpl(MethodImplOptions.InternalCall)]
        void LoadSettingsFromStream([In, MarshalAs(UnmanagedType.IUnknown)] object sourcestream, [In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x35)]
        void LoadSettingsFromFile([In, MarshalAs(UnmanagedType.BStr)] string sourcefile, [In] int Flags);
        /// <summary>
        /// Reports through a VARIANT_BOOL whether the settings selected by Flags can be saved,
        /// using the same Flags parameter the save methods take.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x36)]
        bool CanSaveObjectSettings([In] int Flags);
        /// <summary>
        /// Takes a duration as a double and returns the estimated size as a double; both values
        /// cross unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3a)]
        double EstimateOutputSize([In] double Duration);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3b)]
        int EstimateOutputBitRate();
        [DispId(60), MethodImpl(MethodImplOptions.InternalCall)]
        void PauseConvert();
        [DispId(0x3d), MethodImpl(MethodImplOptions.InternalCall)]
        void RunConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x41)]
        void ToggleFullScreenMode();
        /// <summary>
        /// Position and size go as four separate ints in the order Left, Top, Width, Height.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x48)]
        void SetVideoWindowPos([In] int Left, [In] int Top, [In] int Width, [In] int Height);
        /// <summary>
        /// Takes the output path as a BSTR; format, quality, flags and timeout are passed as plain
        /// ints with no range check on the managed side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x4c)]
        void SaveStillBitmap([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] int Format, [In] int Quality, [In] int Flags, [In] int TimeOut);
    }

    /// <summary>
    /// Version 11 repeats version 10 and appends OpenLogFile and CloseLogFile, so they take the two
    /// slots after SaveStillBitmap. Several DispIds are written in hex here: 0x19, 0x1a and 0x1c
    /// equal the 25, 26 and 28 of version 10, so late binding is unchanged.
    /// </summary>
    [TypeLibType(4160), Guid("001610A3-B1BA-11CE-ABC6-F5B2E79D9E3F"), ComImport]
    public interface IltmmConvert11 : IltmmConvert10
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        bool HasDialog([In] int Dialog);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowDialog([In] int Dialog, [In] int hWnd);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        void StartConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void SetNotifyWindow([In] int hWnd, [In] int Msg);
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        void StopConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x19)]
        void ResetSource();
        [DispId(0x1a), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetTarget();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1c)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetSubObject([In] int ObjType);
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall)]
        void EditGraph();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2b)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetSubObjectDispatch([In] int ObjType);
        [DispId(50), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveSettingsToStream([In, MarshalAs(UnmanagedType.IUnknown)] object TargetStream, [In] int Flags);
        [DispId(0x33), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveSettingsToFile([In, MarshalAs(UnmanagedType.BStr)] string TargetFile, [In] int Flags);
        [DispId(0x34), MethodImpl(MethodImplOptions.InternalCall)]
        void LoadSettingsFromStream([In, MarshalAs(UnmanagedType.IUnknown)] object sourcestream, [In] int Flags);
        [DispId(0x35), MethodImpl(MethodImplOptions.InternalCall)]
        void LoadSettingsFromFile([In, MarshalAs(UnmanagedType.BStr)] string sourcefile, [In] int Flags);
        [DispId(0x36), MethodImpl(MethodImplOptions.InternalCall)]
        bool CanSaveObjectSettings([In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3a)]
        double EstimateOutputSize([In] double Duration);
        [DispId(0x3b), MethodImpl(MethodImplOptions.InternalCall)]
        int EstimateOutputBitRate();
        [DispId(60), MethodImpl(MethodImplOptions.InternalCall)]
        void PauseConvert();
        [DispId(0x3d), MethodImpl(MethodImplOptions.InternalCall)]
        void RunConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x41)]
        void ToggleFullScreenMode();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x48)]
        void SetVideoWindowPos([In] int Left, [In] int Top, [In] int Width, [In] int Height);
        [DispId(0x4c), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveStillBitmap([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] int Format, [In] int Quality, [In] int Flags, [In] int TimeOut);
        /// <summary>
        /// The log file name crosses as a BSTR, with a Flags int beside it; CloseLogFile at DispId
        /// 80 is the matching call.
        /// </summary>
        [DispId(0x4f), MethodImpl(MethodImplOptions.InternalCall)]
        void OpenLogFile([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] int Flags);
        [DispId(80), MethodImpl(MethodImplOptions.InternalCall)]
        void CloseLogFile();
    }

    /// <summary>
    /// Version 12 repeats version 11's 24 members in the same order and adds none; only its Guid
    /// sets it apart, so querying for it succeeds just on objects implementing that interface ID.
    /// </summary>
    [ComImport, Guid("001610AF-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(4160)]
    public interface IltmmConvert12 : IltmmConvert11
    {
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        bool HasDialog([In] int Dialog);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowDialog([In] int Dialog, [In] int hWnd);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void StartConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void SetNotifyWindow([In] int hWnd, [In] int Msg);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        void StopConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x19)]
        void ResetSource();
        [DispId(0x1a), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetTarget();
        [DispId(0x1c), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetSubObject([In] int ObjType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1d)]
        void EditGraph();
        [DispId(0x2b), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetSubObjectDispatch([In] int ObjType);
        [DispId(50), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveSettingsToStream([In, MarshalAs(UnmanagedType.IUnknown)] object TargetStream, [In] int Flags);
        [DispId(0x33), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveSettingsToFile([In, MarshalAs(UnmanagedType.BStr)] string TargetFile, [In] int Flags);
        [DispId(0x34), MethodImpl(MethodImplOptions.InternalCall)]
        void LoadSettingsFromStream([In, MarshalAs(UnmanagedType.IUnknown)] object sourcestream, [In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x35)]
        void LoadSettingsFromFile([In, MarshalAs(UnmanagedType.BStr)] string sourcefile, [In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x36)]
        bool CanSaveObjectSettings([In] int Flags);
        [DispId(0x3a), MethodImpl(MethodImplOptions.InternalCall)]
        double EstimateOutputSize([In] double Duration);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3b)]
        int EstimateOutputBitRate();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(60)]
        void PauseConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3d)]
        void RunConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x41)]
        void ToggleFullScreenMode();
        [DispId(0x48), MethodImpl(MethodImplOptions.InternalCall)]
        void SetVideoWindowPos([In] int Left, [In] int Top, [In] int Width, [In] int Height);
        [DispId(0x4c), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveStillBitmap([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] int Format, [In] int Quality, [In] int Flags, [In] int TimeOut);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x4f)]
        void OpenLogFile([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(80)]
        void CloseLogFile();
    }

    /// <summary>
    /// Version 2 derives from version 1, which carries no ComImport or Guid, and repeats the same
    /// nine members in the same order so the vtable stays complete when the object is used through
    /// this interface.
    /// </summary>
    [Guid("00161033-B1BA-11CE-ABC6-F5B2E79D9E3F"), TypeLibType(4160), ComImport]
    public interface IltmmConvert2 : IltmmConvert1
    {
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        bool HasDialog([In] int Dialog);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowDialog([In] int Dialog, [In] int hWnd);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void StartConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void SetNotifyWindow([In] int hWnd, [In] int Msg);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        void StopConvert();
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetSource();
        [DispId(0x1a), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetTarget();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1c)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetSubObject([In] int ObjType);
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall)]
        void EditGraph();
    }

    /// <summary>
    /// Version 3 repeats version 2 exactly: the nine members have the same order and DispIds, and
    /// it differs from version 2 only by its Guid.
    /// </summary>
    [Guid("0016103F-B1BA-11CE-ABC6-F5B2E79D9E3F"), ComImport, TypeLibType(4160)]
    public interface IltmmConvert3 : IltmmConvert2
    {
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        bool HasDialog([In] int Dialog);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowDialog([In] int Dialog, [In] int hWnd);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void StartConvert();
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)]
        void SetNotifyWindow([In] int hWnd, [In] int Msg);
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        void StopConvert();
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetSource();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1a)]
        void ResetTarget();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1c)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetSubObject([In] int ObjType);
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall)]
        void EditGraph();
    }

    /// <summary>
    /// The flags are written here as 0x1040, the same value as the 4160 on the other versions.
    /// Version 4 repeats the nine members of version 3 and appends GetSubObjectDispatch at DispId
    /// 0x2b as its tenth slot.
    /// </summary>
    [ComImport, TypeLibType(0x1040), Guid("0016104D-B1BA-11CE-ABC6-F5B2E79D9E3F")]
    public interface IltmmConvert4 : IltmmConvert3
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        bool HasDialog([In] int Dialog);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void ShowDialog([In] int Dialog, [In] int hWnd);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void StartConvert();
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall)]
        void SetNotifyWindow([In] int hWnd, [In] int Msg);
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        void StopConvert();
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetSource();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1a)]
        void ResetTarget();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1c)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetSubObject([In] int ObjType);
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall)]
        void EditGraph();
        [DispId(0x2b), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetSubObjectDispatch([In] int ObjType);
    }

    /// <summary>
    /// The root of the convert interfaces: version 2 repeats exactly these members. The library's
    /// documentation gives no GUID for it, so it is declared without ComImport and Guid.
    /// </summary>
    [TypeLibType(4160)]
    public interface IltmmConvert1
    {
        /// <summary>
        /// The DispIds are not consecutive (5, 6, 7, 10, 11, 25, 26, 28, 29), so they do not encode
        /// vtable positions; slot order comes only from the order of declaration.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        bool HasDialog([In] int Dialog);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowDialog([In] int Dialog, [In] int hWnd);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void StartConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void SetNotifyWindow([In] int hWnd, [In] int Msg);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        void StopConvert();
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetSource();
        [DispId(0x1a), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetTarget();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1c)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetSubObject([In] int ObjType);
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall)]
        void EditGraph();
    }

    /// <summary>
    /// Version 9 derives from version 4 and lists what version 10 repeats. Like version 1 it has no
    /// documented GUID, so it carries no ComImport and Guid.
    /// </summary>
    [TypeLibType(4160)]
    public interface IltmmConvert9 : IltmmConvert4
    {
        /// <summary>
        /// Repeats version 4's ten members and adds twelve, from SaveSettingsToStream through
        /// SaveStillBitmap, which versions 10 to 12 repeat at the same positions.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        bool HasDialog([In] int Dialog);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        void ShowDialog([In] int Dialog, [In] int hWnd);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void StartConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void SetNotifyWindow([In] int hWnd, [In] int Msg);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        void StopConvert();
        [DispId(0x19), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetSource();
        [DispId(0x1a), MethodImpl(MethodImplOptions.InternalCall)]
        void ResetTarget();
        [DispId(0x1c), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetSubObject([In] int ObjType);
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall)]
        void EditGraph();
        [DispId(0x2b), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetSubObjectDispatch([In] int ObjType);
        /// <summary>
        /// Begins the settings group, DispIds 50 to 54: stream and file variants of save and load,
        /// plus CanSaveObjectSettings, all taking the same Flags int.
        /// </summary>
        [DispId(50), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveSettingsToStream([In, MarshalAs(UnmanagedType.IUnknown)] object TargetStream, [In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x33)]
        void SaveSettingsToFile([In, MarshalAs(UnmanagedType.BStr)] string TargetFile, [In] int Flags);
        [DispId(0x34), MethodImpl(MethodImplOptions.InternalCall)]
        void LoadSettingsFromStream([In, MarshalAs(UnmanagedType.IUnknown)] object sourcestream, [In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x35)]
        void LoadSettingsFromFile([In, MarshalAs(UnmanagedType.BStr)] string sourcefile, [In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x36)]
        bool CanSaveObjectSettings([In] int Flags);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3a)]
        double EstimateOutputSize([In] double Duration);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x3b)]
        int EstimateOutputBitRate();
        /// <summary>
        /// PauseConvert and RunConvert sit at DispIds 60 and 61, separate from StartConvert (7) and
        /// StopConvert (11) declared earlier.
        /// </summary>
        [DispId(60), MethodImpl(MethodImplOptions.InternalCall)]
        void PauseConvert();
        [DispId(0x3d), MethodImpl(MethodImplOptions.InternalCall)]
        void RunConvert();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x41)]
        void ToggleFullScreenMode();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x48)]
        void SetVideoWindowPos([In] int Left, [In] int Top, [In] int Width, [In] int Height);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x4c)]
        void SaveStillBitmap([In, MarshalAs(UnmanagedType.BStr)] string FileName, [In] int Format, [In] int Quality, [In] int Flags, [In] int TimeOut);
    }

    /// <summary>
    /// How the capture control places the video in its window. The capture program also sets 2
    /// (normal size) and 4 (half size) as plain numbers.
    /// </summary>
    public enum ltmmSizeMode
    {
        /// <summary>
        /// Only the first two size modes are named; the other numbers that are used must be cast
        /// from int to this enum.
        /// </summary>
        ltmmFit = 0,
        ltmmStretchToWindow = 1
    }

    /// <summary>
    /// One input size that the capture device offers. Selecting it makes it the capture size.
    /// </summary>
    public interface IltmmCaptureSize
    {
        /// <summary>
        /// Setting Selected on one entry is how a size is chosen; the collection has no Selection
        /// property.
        /// </summary>
        bool Selected { get; set; }
    }

    /// <summary>
    /// The input sizes of the selected video device, in the device's own order.
    /// </summary>
    public interface IltmmCaptureSizes
    {
        int Count { get; }
        /// <summary>
        /// Items are reached through an Item method rather than an indexer, with Count giving how
        /// many there are.
        /// </summary>
        IltmmCaptureSize Item([In] int index);
    }

    /// <summary>
    /// A video or audio processor (a filter the frames pass through). It is only handed from one
    /// processor collection to another.
    /// </summary>
    public interface IltmmProcessor
    {
    }

    /// <summary>
    /// Both the registered processors and the selected chain. Find returns the index of the
    /// processor with the given moniker name, or -1.
    /// </summary>
    public interface IltmmProcessors
    {
        /// <summary>
        /// The name given to Find is a moniker name, so a friendly name will not match.
        /// </summary>
        int Find([In, MarshalAs(UnmanagedType.BStr)] string Name);
        IltmmProcessor Item([In] int index);
        /// <summary>
        /// Takes a processor and an index, the position at which it goes into this collection;
        /// processors are usually taken with Item from the registered collection and added to the
        /// selected chain.
        /// </summary>
        void Add([In] IltmmProcessor Processor, [In] int index);
        /// <summary>
        /// Empties the collection in one call, for instance the selected chain before it is built
        /// again with Add.
        /// </summary>
        void RemoveAll();
    }

    /// <summary>
    /// An audio or video compressor, identified by its moniker Name.
    /// </summary>
    public interface IltmmCompressor
    {
        /// <summary>
        /// Name is the moniker that identifies the compressor; FriendlyName is the text to show.
        /// </summary>
        string Name { get; }
        string FriendlyName { get; }
        bool Selected { get; set; }
    }

    /// <summary>
    /// The installed compressors. Selection is the selected index, -1 for none.
    /// </summary>
    public interface IltmmCompressors
    {
        int Count { get; }
        IltmmCompressor Item([In] int index);
        /// <summary>
        /// Selection is settable, so a compressor can be chosen by index here or through Selected
        /// on the item itself.
        /// </summary>
        int Selection { get; set; }
    }

    /// <summary>
    /// A capture device: Name is its moniker (for a USB camera it holds vid_ and pid_),
    /// FriendlyName the name it shows.
    /// </summary>
    public interface IltmmDevice
    {
        /// <summary>
        /// Devices are matched by the moniker in Name, while FriendlyName is only for display.
        /// </summary>
        string Name { get; }
        string FriendlyName { get; }
        bool Selected { get; set; }
    }

    /// <summary>
    /// The attached devices of one kind. Refresh reads the list again; Selection is the selected
    /// index, -1 for none.
    /// </summary>
    public interface IltmmDevices
    {
        int Count { get; }
        IltmmDevice Item([In] int index);
        /// <summary>
        /// After Refresh, Count and Item reflect the device list as it was read again.
        /// </summary>
        void Refresh();
        int Selection { get; set; }
    }
}
