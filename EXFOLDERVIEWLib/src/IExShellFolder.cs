/*
 * Declares the vtable contract for a single shell folder item: hidden handle setters and an lParam
 * getter, an attribute test, and rename and named command calls. Members bind in declaration order
 * after the IDispatch slots, so _SetHandle sits at slot 7, and reordering breaks native calls.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// Dual interface for a shell folder item; members with TypeLibFunc 64 are hidden.
    /// </summary>
    [Guid("FB528C4D-DE30-4A74-A70E-28D898D57B1A")]
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface IExShellFolder
    {
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void _SetHandle(int newVal);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void _SetHwnd(int hwnd);

        /// <summary>
        /// Writes its result through the ref int, so the caller passes a variable and reads it
        /// afterward.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void _GetLParam(ref int pVal);

        /// <summary>
        /// Returns true when the folder has the given attribute flag.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        bool get_Attribute(AttributesEnum Attribute);

        [DispId(22)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void InvokeRename();

        /// <summary>
        /// The command name crosses as a BSTR, and a failure returns as a COMException.
        /// </summary>
        [DispId(23)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void InvokeCommand([MarshalAs(UnmanagedType.BStr)] string CommandName);
    }
}
