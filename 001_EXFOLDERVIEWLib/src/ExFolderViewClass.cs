using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// Creatable COM class for the folder tree, sourcing events through _IExFolderViewEvents.
    /// </summary>
    [ComImport]
    [Guid("10670A99-FCCC-415C-8127-176332842618")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("EXFOLDERVIEWLib._IExFolderViewEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class ExFolderViewClass : IExFolderView, ExFolderView, _IExFolderViewEvents_Event
    {
        /// <summary>
        /// X and Y are pixel coordinates; the result is the folder under that point.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(17)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ExShellFolder get_FolderFromPoint([ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(13)]
        public virtual extern void Refresh();

        /// <summary>
        /// Folder is passed as a VARIANT, so the control decides which value kinds it accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(14)]
        public virtual extern void EnsureVisible([MarshalAs(UnmanagedType.Struct)] object Folder);

        /// <summary>
        /// Path is marshaled as a VARIANT and the matching shell folder object is returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(20)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ExShellFolder get_ShellFolder([MarshalAs(UnmanagedType.Struct)] object Path);

        /// <summary>
        /// Returns the dropped file path at Index from the last drop.
        /// </summary>
        [DispId(25)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_DropFilesPathName(int Index);

        [DispId(-512)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);

        /// <summary>
        /// DispId -522 is the standard mouse icon property; it takes a picture object.
        /// </summary>
        [DispId(-522)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void let_MouseIcon([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppPicture);

        /// <summary>
        /// Getter and setter share DispId 38, forming one indexed property keyed by Parameter.
        /// </summary>
        [DispId(38)]
        [return: MarshalAs(UnmanagedType.Struct)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern object get_EventParam([In] int Parameter);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(38)]
        public virtual extern void set_EventParam([In] int Parameter, [MarshalAs(UnmanagedType.Struct)][In] object pVal);
    }
}
