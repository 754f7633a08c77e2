/*
 * Dual COM interface of the folder combo, so its one member can be called through the vtable or
 * through IDispatch with DispId -512, the stock Font id.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    [ComImport]
    [Guid("68A0DD65-31CF-41F4-BBDB-9F8EED47265F")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface IExFolderCombo
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(-512)]
        void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);
    }
}
