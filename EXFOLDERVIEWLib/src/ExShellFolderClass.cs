/*
 * Creatable COM class for one shell folder item; the runtime forwards its extern members to the
 * COM object by dispatch id. Callers test single attributes through get_Attribute and act on the
 * item through InvokeRename and InvokeCommand. The hidden underscore methods pass raw integer
 * handles.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    [ComImport]
    [Guid("866D46F8-A3A5-4098-A5D1-3B82FD0685E9")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class ExShellFolderClass : IExShellFolder, ExShellFolder
    {
        /// <summary>
        /// FHidden keeps these handle methods out of type-library browsers, but they still run when
        /// called.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void _SetHandle(int newVal);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(2)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void _SetHwnd(int hwnd);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(3)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void _GetLParam(ref int pVal);

        /// <summary>
        /// Takes one AttributesEnum flag and returns whether the item has it.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool get_Attribute(AttributesEnum Attribute);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(22)]
        public virtual extern void InvokeRename();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(23)]
        public virtual extern void InvokeCommand([MarshalAs(UnmanagedType.BStr)] string CommandName);
    }
}
