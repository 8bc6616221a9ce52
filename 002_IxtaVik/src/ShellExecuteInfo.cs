/*
 * Mirrors the Win32 SHELLEXECUTEINFO structure for P/Invoke, so the field order and the sequential
 * layout must match the native struct.
 */
using System;
using System.Runtime.InteropServices;

namespace IxtaVik
{
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
    [Serializable()]
    public struct ShellExecuteInfo
    {
        /// <summary>
        /// Must hold the structure's marshalled byte size, for example from Marshal.SizeOf.
        /// </summary>
        public int Size;
        public uint Mask;
        public IntPtr hwnd;
        public string Verb;
        public string File;
        public string Parameters;
        public string Directory;
        public uint Show;
        public IntPtr InstApp;
        public IntPtr IDList;
        public string Class;
        public IntPtr hkeyClass;
        public uint HotKey;
        public IntPtr Icon;
        public IntPtr Monitor;
    }
}
