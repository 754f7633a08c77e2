/*
 * Managed face of a creatable COM folder combo control. Its members have no bodies, so the runtime
 * forwards each call to the COM object by dispatch id. NewFolderOpened handlers are wired through
 * the source interface named in ComSourceInterfaces.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    [ComImport]
    [Guid("8AE82D12-B7B7-45E4-A795-76F7E7189F62")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("EXFOLDERVIEWLib._IExFolderComboEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class ExFolderComboClass : IExFolderCombo, ExFolderCombo, _IExFolderComboEvents_Event
    {
        /// <summary>
        /// DispId -512 is the standard COM stock Font property id; this setter takes an IFontDisp.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(-512)]
        public virtual extern void let_Font([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);

        public virtual extern event _IExFolderComboEvents_NewFolderOpenedEventHandler NewFolderOpened;
    }
}
