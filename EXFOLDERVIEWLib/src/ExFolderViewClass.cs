/*
 * Wraps the native folder tree control as a creatable managed type. Constructing it makes the
 * runtime create the COM object named by the class Guid. Every member is extern with no managed
 * body, so each property read, write and method call is forwarded through IExFolderView to the
 * control. The class holds no fields, and all state lives in the native object. Members carry the
 * interface's DispIds, and the events are tied to the _IExFolderViewEvents source interface.
 * Because no member uses PreserveSig, a failure HRESULT from the control surfaces as a
 * COMException.
 */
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

        /// <summary>
        /// Takes no input and returns nothing; what the control reloads is decided on the native
        /// side, and a failure comes back as a COMException.
        /// </summary>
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

        /// <summary>
        /// Put method for the same DispId -512 as the Font property further down, so through
        /// IDispatch both routes name one dispatch member.
        /// </summary>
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

        /// <summary>
        /// Setter half of the indexed pair: Parameter picks the slot and pVal goes as a VARIANT.
        /// Any value that marshals to a VARIANT, such as a boxed int, a string or a COM object, can
        /// be sent, and the control decides which it accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(38)]
        public virtual extern void set_EventParam([In] int Parameter, [MarshalAs(UnmanagedType.Struct)][In] object pVal);

        /// <summary>
        /// DispId -501 is the standard back color, held as a 32-bit OLE_COLOR. The low three bytes
        /// are red, green and blue from low to high, and a high byte of 0x80 names a system color,
        /// so (uint)ColorTranslator.ToOle(Color.Red) gives 0x000000FF.
        /// </summary>
        [DispId(-501)]
        public virtual extern uint BackColor
        {
            // The getter and setter are separate COM calls on DispId -501, so each read goes to
            // the control again rather than to a cached managed value.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Standard fore color DispId -513, encoded the same way as BackColor.
        /// </summary>
        [DispId(-513)]
        public virtual extern uint ForeColor
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Standard appearance DispId -520. A number cast to AppearanceEnum outside its named
        /// members still marshals, and the control judges it.
        /// </summary>
        [DispId(-520)]
        public virtual extern AppearanceEnum Appearance
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Standard border style DispId -504, typed with BordersEnum rather than a plain int.
        /// </summary>
        [DispId(-504)]
        public virtual extern BordersEnum BorderStyle
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// DispIds 1 to 5 are boolean tree style switches. Each bool crosses as a VARIANT_BOOL,
        /// where true is -1, and the runtime converts it back to a C# bool.
        /// </summary>
        [DispId(1)]
        public virtual extern bool HasLines
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(2)]
        public virtual extern bool HasButtons
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(3)]
        public virtual extern bool HasLinesAtRoot
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(4)]
        public virtual extern bool HideSelection
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(5)]
        public virtual extern bool HasCheckBoxes
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Read-only and typed only as object, which crosses as a VARIANT. Unlike FoldersCheck, the
        /// result must be cast before its members can be used.
        /// </summary>
        [DispId(6)]
        public virtual extern object Folders
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(7)]
        public virtual extern bool DisplayShareName
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Read-only and typed as ShellFolders, so its members are reached without a cast.
        /// </summary>
        [DispId(8)]
        public virtual extern ShellFolders FoldersCheck
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(9)]
        public virtual extern bool OverlayIcons
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Both accessors move a VARIANT: the getter's result needs a type check or cast, and the
        /// setter passes any value on for the control to interpret. FirstVisibleFolder, by
        /// contrast, is typed as ExShellFolder.
        /// </summary>
        [DispId(11)]
        public virtual extern object SelectedFolder
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(12)]
        public virtual extern bool EnableShellMenu
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(15)]
        public virtual extern bool AutoUpdate
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Read-only count reported by the control; there is no setter.
        /// </summary>
        [DispId(16)]
        public virtual extern int VisibleCount
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(18)]
        public virtual extern bool HiddenFolders
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Typed as ExShellFolder in both directions, so a folder returned by get_ShellFolder or
        /// get_FolderFromPoint can be assigned here without conversion.
        /// </summary>
        [DispId(19)]
        public virtual extern ExShellFolder FirstVisibleFolder
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Standard enabled DispId -514.
        /// </summary>
        [DispId(-514)]
        public virtual extern bool Enabled
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(21)]
        public virtual extern bool IconsVisible
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(22)]
        public virtual extern string Version
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// The string crosses as a BSTR, the default for string members of a COM interface, and a
        /// null string is passed as a null BSTR.
        /// </summary>
        [DispId(23)]
        public virtual extern string ExploreFromHere
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Read-only count that serves as the bound when looping over get_DropFilesPathName.
        /// </summary>
        [DispId(24)]
        public virtual extern int DropFilesCount
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(26)]
        public virtual extern bool AllowDropFiles
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Standard window handle DispId -515. The handle comes back as a 32-bit int, so Win32
        /// calls need it wrapped as new IntPtr(hwnd).
        /// </summary>
        [DispId(-515)]
        public virtual extern int hwnd
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(27)]
        public virtual extern bool PartialCheck
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// VerticalOffset and HorizontalOffset can be set, while the Oversize values, Scrollbars,
        /// VerticalWidth and HorizontalHeight that follow have getters only.
        /// </summary>
        [DispId(28)]
        public virtual extern int VerticalOffset
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(29)]
        public virtual extern int HorizontalOffset
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(30)]
        public virtual extern int VerticalOversize
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(31)]
        public virtual extern int HorizontalOversize
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(32)]
        public virtual extern ScrollBarsEnum Scrollbars
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(33)]
        public virtual extern int VerticalWidth
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        [DispId(34)]
        public virtual extern int HorizontalHeight
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
        }

        /// <summary>
        /// Standard mouse pointer DispId -521, typed as a plain int, so no enum limits the values
        /// passed.
        /// </summary>
        [DispId(-521)]
        public virtual extern int MousePointer
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        [DispId(35)]
        public virtual extern bool CanRename
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Implemented explicitly: the class's IncludeFolder is the event of the same name.
        /// </summary>
        [DispId(36)]
        extern bool IExFolderView.IncludeFolder
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// A plain int rather than an enum, so the compiler does not check which values are passed.
        /// </summary>
        [DispId(37)]
        public virtual extern int IncludeAttributeMask
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Font property with get and set on DispId -512. The let_Font method earlier is a second
        /// put route to the same DispId, and both take an IFontDisp.
        /// </summary>
        [DispId(-512)]
        public virtual extern stdole.IFontDisp Font
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// MouseIcon has get and set on DispId -522 and is paired with the let_MouseIcon put method
        /// the same way Font is paired with let_Font.
        /// </summary>
        [DispId(-522)]
        public virtual extern stdole.IPictureDisp MouseIcon
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            set;
        }

        /// <summary>
        /// Indexed read-only property: the file system path of a special folder.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_SpecialFolderPath([In] SpecialFolderPathEnum SpecialFolder);

        /// <summary>
        /// Each event below is extern and belongs to the _IExFolderViewEvents_Event interface.
        /// Handlers run when the control fires the matching member of the source interface named in
        /// ComSourceInterfaces, and no managed code in this class raises them.
        /// </summary>
        public virtual extern event _IExFolderViewEvents_AfterCheckEventHandler AfterCheck;
        public virtual extern event _IExFolderViewEvents_AfterCollapseEventHandler AfterCollapse;
        public virtual extern event _IExFolderViewEvents_AfterExpandEventHandler AfterExpand;
        public virtual extern event _IExFolderViewEvents_AfterSelChangedEventHandler AfterSelChanged;
        public virtual extern event _IExFolderViewEvents_AfterShellMenuCommandEventHandler AfterShellMenuCommand;
        /// <summary>
        /// The Before and After events come in pairs for collapse, expand, selection change and
        /// shell menu command, so code watching one change can be called both before and after it.
        /// </summary>
        public virtual extern event _IExFolderViewEvents_BeforeCollapseEventHandler BeforeCollapse;
        public virtual extern event _IExFolderViewEvents_BeforeExpandEventHandler BeforeExpand;
        public virtual extern event _IExFolderViewEvents_BeforeSelChangedEventHandler BeforeSelChanged;
        public virtual extern event _IExFolderViewEvents_BeforeShellMenuCommandEventHandler BeforeShellMenuCommand;
        public virtual extern event _IExFolderViewEvents_ClickEventHandler Click;
        public virtual extern event _IExFolderViewEvents_DblClickEventHandler DblClick;
        public virtual extern event _IExFolderViewEvents_DropFilesEventHandler DropFiles;
        public virtual extern event _IExFolderViewEvents_DropQueryEffectEventHandler DropQueryEffect;
        /// <summary>
        /// This event shares its name with the IExFolderView.IncludeFolder property. On a variable
        /// of this class, IncludeFolder means the event, and the property is reached with a cast
        /// such as ((IExFolderView)view).IncludeFolder.
        /// </summary>
        public virtual extern event _IExFolderViewEvents_IncludeFolderEventHandler IncludeFolder;
        public virtual extern event _IExFolderViewEvents_FolderUpdateEventHandler FolderUpdate;
        /// <summary>
        /// Each event's argument list is fixed by its delegate type, so handler signatures must
        /// match those delegates exactly.
        /// </summary>
        public virtual extern event _IExFolderViewEvents_KeyDownEventHandler KeyDown;
        public virtual extern event _IExFolderViewEvents_KeyPressEventHandler KeyPress;
        public virtual extern event _IExFolderViewEvents_KeyUpEventHandler KeyUp;
        public virtual extern event _IExFolderViewEvents_MouseDownEventHandler MouseDown;
        public virtual extern event _IExFolderViewEvents_MouseMoveEventHandler MouseMove;
        public virtual extern event _IExFolderViewEvents_MouseUpEventHandler MouseUp;
        /// <summary>
        /// QueryContextMenu is the last event declared; removing a handler with -= detaches it
        /// through the same event interface it was added through.
        /// </summary>
        public virtual extern event _IExFolderViewEvents_QueryContextMenuEventHandler QueryContextMenu;
    }
}
