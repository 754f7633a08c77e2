using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// Dual interface for the folder tree; the class members repeat these DispIds so late and early
    /// binding agree.
    /// </summary>
    [Guid("A76820AF-F2CB-4C27-8FDD-DB1B75201B52")]
    [ComImport]
    [TypeLibType(4288)]
    public interface IExFolderView
    {
        /// <summary>
        /// X and Y are pixels in the control's client coordinates.
        /// </summary>
        [DispId(17)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ExShellFolder get_FolderFromPoint([ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);

        [DispId(13)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Refresh();

        [DispId(14)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void EnsureVisible([MarshalAs(UnmanagedType.Struct)] object Folder);

        [DispId(20)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ExShellFolder get_ShellFolder([MarshalAs(UnmanagedType.Struct)] object Path);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(25)]
        string get_DropFilesPathName(int Index);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(-512)]
        void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);

        [DispId(-522)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void let_MouseIcon([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppPicture);

        /// <summary>
        /// Get and set share DispId 38 and together form the indexed EventParam property.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Struct)]
        [DispId(38)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        object get_EventParam([In] int Parameter);

        [DispId(38)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void set_EventParam([In] int Parameter, [MarshalAs(UnmanagedType.Struct)][In] object pVal);
    }
}
