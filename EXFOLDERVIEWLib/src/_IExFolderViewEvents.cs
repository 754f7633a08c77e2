/*
 * Declares the dispatch-only COM event interface through which a folder view reports key, mouse,
 * expand, collapse, selection, shell-menu, drop, check and context-menu activity to a .NET sink.
 * Calls arrive through IDispatch by DispId, so the DispId values, not the declaration order, must
 * match the type library. Each ref parameter is passed by reference, so a handler's assignment
 * flows back to the caller.
 */
#pragma warning disable CS1591

namespace EXFOLDERVIEWLib
{
    using System;
    using System.Runtime.InteropServices;
    
    
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("4D872165-51F7-4598-B5EF-E01D453DC742")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _IExFolderViewEvents
    {
        /// <summary>
        /// -602, -604 and -603 are the standard OLE stock DispIds for KeyDown, KeyUp and KeyPress;
        /// KeyCode is by reference, so a handler can replace the code the caller reads back.
        /// </summary>
        [DispId(-602)]
        void KeyDown(ref short KeyCode, short Shift);

        [DispId(-604)]
        void KeyUp(ref short KeyCode, short Shift);

        [DispId(-603)]
        void KeyPress(ref short KeyAscii);

        [DispId(1)]
        void Click();

        /// <summary>
        /// A handler sets Cancel through the reference; BeforeExpand and BeforeSelChanged follow
        /// the same pattern.
        /// </summary>
        [DispId(2)]
        void BeforeCollapse([MarshalAs(UnmanagedType.Interface)] ExShellFolder SelFolder, ref bool Cancel);

        [DispId(3)]
        void AfterCollapse([MarshalAs(UnmanagedType.Interface)] ExShellFolder SelFolder);

        [DispId(4)]
        void MouseDown(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);

        [DispId(5)]
        void MouseUp(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);

        [DispId(6)]
        void MouseMove(short Button, short Shift, [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);

        [DispId(7)]
        void BeforeExpand([MarshalAs(UnmanagedType.Interface)] ExShellFolder SelFolder, ref bool Cancel);

        [DispId(8)]
        void AfterExpand([MarshalAs(UnmanagedType.Interface)] ExShellFolder SelFolder);

        [DispId(9)]
        void BeforeSelChanged([MarshalAs(UnmanagedType.Interface)] ExShellFolder OldFolder, [MarshalAs(UnmanagedType.Interface)] ExShellFolder NewFolder, ref bool Cancel);

        [DispId(10)]
        void AfterSelChanged([MarshalAs(UnmanagedType.Interface)] ExShellFolder OldFolder, [MarshalAs(UnmanagedType.Interface)] ExShellFolder NewFolder);

        [DispId(11)]
        void DblClick();

        [DispId(12)]
        void BeforeShellMenuCommand([MarshalAs(UnmanagedType.BStr)] string Command, int ID, ref bool Cancel);

        [DispId(13)]
        void AfterShellMenuCommand();

        [DispId(14)]
        void FolderUpdate();

        [DispId(16)]
        void DropFiles([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder, int Effect);

        /// <summary>
        /// Unlike DropFiles, Effect is by reference here, so a handler can change the reported drop
        /// effect.
        /// </summary>
        [DispId(17)]
        void DropQueryEffect([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder, int KeyState, ref int Effect);

        [DispId(18)]
        void IncludeFolder([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder, ref bool Include);

        [DispId(19)]
        void AfterCheck([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder);

        /// <summary>
        /// Both BSTR strings are by reference, so a handler may replace Items and Separator.
        /// </summary>
        [DispId(20)]
        void QueryContextMenu([MarshalAs(UnmanagedType.Interface)] ExShellFolder Folder, [MarshalAs(UnmanagedType.BStr)] ref string Items, [MarshalAs(UnmanagedType.BStr)] ref string Separator);
    }
}
#pragma warning restore CS1591
