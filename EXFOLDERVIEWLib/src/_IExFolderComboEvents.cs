/*
 * Outgoing event interface of the folder combo. InterfaceType(2) makes it dispatch-only, so the
 * COM object fires NewFolderOpened through IDispatch with DispId 1.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    [ComImport]
    [InterfaceType(2)]
    [Guid("55BB82D9-77EB-40F8-BC6C-6BEDCFF41318")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _IExFolderComboEvents
    {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType = MethodCodeType.Runtime)]
        void NewFolderOpened();
    }
}
