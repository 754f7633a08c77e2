/*
 * Hosts an ActiveX folder-tree control in Windows Forms by deriving from AxHost and forwarding
 * properties, methods and events to the COM interface it obtains at runtime. AxHost calls
 * AttachInterfaces to cast the live control to IExFolderView and store it in ocx, and calls
 * CreateSink to connect an event sink to the control's connection point; DetachSink breaks that
 * connection. While ocx is null, every wrapper member throws InvalidActiveXStateException, except
 * the ambient BackColor, ForeColor, Enabled and Font, which fall back to the AxHost base values.
 * The internal Raise methods forward sender and arguments unchanged to the matching public events.
 */
namespace AxEXFOLDERVIEWLib
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Drawing;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// Wraps the IExFolderView object.
    /// </summary>
    [DefaultEvent("ClickEvent")]
    [AxHost.ClsidAttribute("{10670a99-fccc-415c-8127-176332842618}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxExFolderView : AxHost
    {
        /// <summary>
        /// Typed handle to the running control, assigned only in AttachInterfaces. It stays null
        /// until then, and also when the cast there fails, so every wrapper member tests it before
        /// calling through.
        /// </summary>
        private EXFOLDERVIEWLib.IExFolderView ocx;

        /// <summary>
        /// Sink object passed to the connection point in CreateSink. Its constructor receives this
        /// control, which gives it access to the internal Raise methods at the bottom of the class.
        /// </summary>
        private AxExFolderViewEventMulticaster eventMulticaster;

        /// <summary>
        /// Link between the sink and the control's event source, created in CreateSink and released
        /// in DetachSink. If CreateSink throws before assigning it, it keeps its earlier value,
        /// which is null the first time.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Occurs when the wrapped object fires the KeyDownEvent event.
        /// </summary>
        public event _IExFolderViewEvents_KeyDownEventHandler KeyDownEvent;

        /// <summary>
        /// Occurs when the wrapped object fires the KeyUpEvent event.
        /// </summary>
        public event _IExFolderViewEvents_KeyUpEventHandler KeyUpEvent;

        /// <summary>
        /// Occurs when the wrapped object fires the KeyPressEvent event.
        /// </summary>
        public event _IExFolderViewEvents_KeyPressEventHandler KeyPressEvent;

        /// <summary>
        /// Occurs when the wrapped object fires the ClickEvent event.
        /// </summary>
        public event System.EventHandler ClickEvent;

        /// <summary>
        /// Occurs when the wrapped object fires the BeforeCollapse event.
        /// </summary>
        public event _IExFolderViewEvents_BeforeCollapseEventHandler BeforeCollapse;

        /// <summary>
        /// Occurs when the wrapped object fires the AfterCollapse event.
        /// </summary>
        public event _IExFolderViewEvents_AfterCollapseEventHandler AfterCollapse;

        /// <summary>
        /// Occurs when the wrapped object fires the MouseDownEvent event.
        /// </summary>
        public event _IExFolderViewEvents_MouseDownEventHandler MouseDownEvent;

        /// <summary>
        /// Occurs when the wrapped object fires the MouseUpEvent event.
        /// </summary>
        public event _IExFolderViewEvents_MouseUpEventHandler MouseUpEvent;

        /// <summary>
        /// Occurs when the wrapped object fires the MouseMoveEvent event.
        /// </summary>
        public event _IExFolderViewEvents_MouseMoveEventHandler MouseMoveEvent;

        /// <summary>
        /// Occurs when the wrapped object fires the BeforeExpand event.
        /// </summary>
        public event _IExFolderViewEvents_BeforeExpandEventHandler BeforeExpand;

        /// <summary>
        /// Occurs when the wrapped object fires the AfterExpand event.
        /// </summary>
        public event _IExFolderViewEvents_AfterExpandEventHandler AfterExpand;

        /// <summary>
        /// Occurs when the wrapped object fires the BeforeSelChanged event.
        /// </summary>
        public event _IExFolderViewEvents_BeforeSelChangedEventHandler BeforeSelChanged;

        /// <summary>
        /// Occurs when the wrapped object fires the AfterSelChanged event.
        /// </summary>
        public event _IExFolderViewEvents_AfterSelChangedEventHandler AfterSelChanged;

        /// <summary>
        /// Occurs when the wrapped object fires the DblClick event.
        /// </summary>
        public event System.EventHandler DblClick;

        /// <summary>
        /// Occurs when the wrapped object fires the BeforeShellMenuCommand event.
        /// </summary>
        public event _IExFolderViewEvents_BeforeShellMenuCommandEventHandler BeforeShellMenuCommand;

        /// <summary>
        /// Occurs when the wrapped object fires the AfterShellMenuCommand event.
        /// </summary>
        public event System.EventHandler AfterShellMenuCommand;

        /// <summary>
        /// Occurs when the wrapped object fires the FolderUpdate event.
        /// </summary>
        public event System.EventHandler FolderUpdate;

        /// <summary>
        /// Occurs when the wrapped object fires the DropFiles event.
        /// </summary>
        public event _IExFolderViewEvents_DropFilesEventHandler DropFiles;

        /// <summary>
        /// Occurs when the wrapped object fires the DropQueryEffect event.
        /// </summary>
        public event _IExFolderViewEvents_DropQueryEffectEventHandler DropQueryEffect;

        /// <summary>
        /// Occurs when the wrapped object fires the IncludeFolderEvent event.
        /// </summary>
        public event _IExFolderViewEvents_IncludeFolderEventHandler IncludeFolderEvent;

        /// <summary>
        /// Occurs when the wrapped object fires the AfterCheck event.
        /// </summary>
        public event _IExFolderViewEvents_AfterCheckEventHandler AfterCheck;

        /// <summary>
        /// Occurs when the wrapped object fires the QueryContextMenu event.
        /// </summary>
        public event _IExFolderViewEvents_QueryContextMenuEventHandler QueryContextMenu;

        /// <summary>
        /// Initializes a new instance of the AxExFolderView class.
        /// </summary>
        public AxExFolderView() : 
                base("10670a99-fccc-415c-8127-176332842618")
        {
        }

        /// <summary>
        /// -501 is the stock dispatch id for background color. The UInt32 alias marks the COM side
        /// as an OLE color number, which the AxHost helpers convert in both directions.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-501)]
        [ComAliasNameAttribute("System.UInt32")]
        [Browsable(true)]
        public override System.Drawing.Color BackColor
        {
            // Reads from the control only after it is attached and AxHost reports its properties
            // valid. Before that, for example while the form is still being built, the value held
            // by the base class is returned.
            get
            {
                // A null ocx does not throw here, unlike the non-ambient properties further down.
                if ((ocx != null))
                {
                    // PropsValid belongs to AxHost; when it returns false the live control is
                    // skipped even though ocx is set.
                    if (PropsValid())
                    {
                        // Converts the control's OLE color number to a System.Drawing.Color with
                        // AxHost's static helper.
                        return GetColorFromOleColor(ocx.BackColor);
                    }
                }
                // Fallback path: the base value is whatever the setter last stored, or the
                // inherited default.
                return base.BackColor;
            }
            set
            {
                // The base value is stored first so it survives even when no control exists yet,
                // and the getter's fallback can return it.
                base.BackColor = value;
                // With no control attached, the assignment stops at the base class and no
                // exception is raised.
                if ((ocx != null))
                {
                    // Converts the Color back to an OLE color number before it crosses to COM.
                    ocx.BackColor = GetOleColorFromColor(value);
                }
            }
        }
        
        /// <summary>
        /// -513 is the stock foreground-color id. This property follows the same guarded read and
        /// store-then-push write as BackColor.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-513)]
        [ComAliasNameAttribute("System.UInt32")]
        [Browsable(true)]
        public override System.Drawing.Color ForeColor
        {
            // Uses the same two conditions as BackColor: ocx set and PropsValid true; otherwise
            // the base ForeColor is returned.
            get
            {
                if ((ocx != null))
                {
                    if (PropsValid())
                    {
                        // The OLE color from the control is converted on every read; no converted
                        // value is cached.
                        return GetColorFromOleColor(ocx.ForeColor);
                    }
                }
                return base.ForeColor;
            }
            set
            {
                // The base value is kept even when the control is absent, so a color assigned
                // early is still visible through the fallback.
                base.ForeColor = value;
                if ((ocx != null))
                {
                    // Reached only when a control is attached; the color is converted to OLE form
                    // first.
                    ocx.ForeColor = GetOleColorFromColor(value);
                }
            }
        }
        
        /// <summary>
        /// -520 is the stock appearance id. Like the remaining wrapper properties, this one keeps
        /// no local copy, so it cannot be read or written before the control is attached.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-520)]
        public virtual EXFOLDERVIEWLib.AppearanceEnum Appearance
        {
            // There is no fallback value, so reading while ocx is null always ends in the
            // exception below.
            get
            {
                if ((ocx == null))
                {
                    // The exception records the member name and that a property read was
                    // attempted, which makes it possible to tell which access failed.
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The enum value is returned exactly as the control reports it.
                return ocx.Appearance;
            }
            set
            {
                if ((ocx == null))
                {
                    // The setter variant reports PropertySet, so read failures and write failures
                    // can be told apart.
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Appearance = value;
            }
        }
        
        /// <summary>
        /// -504 is the stock border-style id. The value is typed by the library's BordersEnum and
        /// passed through without checking.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-504)]
        public virtual EXFOLDERVIEWLib.BordersEnum BorderStyle
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // No conversion happens here; the control's enum value is returned directly.
                return ocx.BorderStyle;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BorderStyle = value;
            }
        }
        
        /// <summary>
        /// Hidden serialization stops the Windows Forms designer from writing this value into form
        /// code. Assignments therefore have to happen at runtime, after the control is attached.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        public virtual bool HasLines
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HasLines", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Both accessors forward directly to the COM property; the wrapper adds nothing
                // except the null guard.
                return ocx.HasLines;
            }
            // Assigning before the control is attached throws instead of storing the value, unlike
            // the ambient properties.
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HasLines", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.HasLines = value;
            }
        }
        
        /// <summary>
        /// Another boolean passthrough. Its positive dispatch id names a member of the control's
        /// own interface rather than a stock property.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(2)]
        public virtual bool HasButtons
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HasButtons", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HasButtons;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HasButtons", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.HasButtons = value;
            }
        }
        
        /// <summary>
        /// Same passthrough pattern as HasLines and HasButtons, with a different dispatch id.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(3)]
        public virtual bool HasLinesAtRoot
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HasLinesAtRoot", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HasLinesAtRoot;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HasLinesAtRoot", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.HasLinesAtRoot = value;
            }
        }
        
        /// <summary>
        /// Boolean passthrough; the wrapper neither stores nor validates the value.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(4)]
        public virtual bool HideSelection
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HideSelection", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HideSelection;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HideSelection", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.HideSelection = value;
            }
        }
        
        /// <summary>
        /// Browsable(false) hides this property from the property grid. It has no setter and
        /// returns whatever object the control supplies, with no conversion or type check.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(6)]
        [Browsable(false)]
        public virtual object Folders
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Folders", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The caller must cast the result to use it, because the COM member is typed only
                // as object.
                return ocx.Folders;
            }
        }
        
        /// <summary>
        /// Boolean passthrough guarded the same way as the other non-ambient properties.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(5)]
        public virtual bool HasCheckBoxes
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HasCheckBoxes", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HasCheckBoxes;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HasCheckBoxes", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.HasCheckBoxes = value;
            }
        }
        
        /// <summary>
        /// Boolean passthrough; reads and writes both require an attached control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(7)]
        public virtual bool DisplayShareName
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DisplayShareName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DisplayShareName;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DisplayShareName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DisplayShareName = value;
            }
        }
        
        /// <summary>
        /// Read-only and hidden from the property grid. Unlike Folders, the result is typed as the
        /// library's ShellFolders collection.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(8)]
        public virtual EXFOLDERVIEWLib.ShellFolders FoldersCheck
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FoldersCheck", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The collection object comes straight from the control; this wrapper does not
                // copy it or hold a reference to it.
                return ocx.FoldersCheck;
            }
        }
        
        /// <summary>
        /// Boolean passthrough with its own dispatch id.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(9)]
        public virtual bool OverlayIcons
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("OverlayIcons", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.OverlayIcons;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("OverlayIcons", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.OverlayIcons = value;
            }
        }
        
        /// <summary>
        /// Typed as object in both directions, so any value is accepted here and interpreting it is
        /// left entirely to the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(11)]
        public virtual object SelectedFolder
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedFolder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The getter returns the control's object unchanged; callers must cast it
                // themselves.
                return ocx.SelectedFolder;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectedFolder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // No conversion or validation happens before the value is handed to COM.
                ocx.SelectedFolder = value;
            }
        }
        
        /// <summary>
        /// Boolean passthrough; it needs an attached control for both reads and writes.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(12)]
        public virtual bool EnableShellMenu
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("EnableShellMenu", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.EnableShellMenu;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("EnableShellMenu", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.EnableShellMenu = value;
            }
        }
        
        /// <summary>
        /// Boolean passthrough; the wrapper only adds the null guard.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(15)]
        public virtual bool AutoUpdate
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AutoUpdate", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoUpdate;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AutoUpdate", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoUpdate = value;
            }
        }
        
        /// <summary>
        /// Read-only count reported by the control. With no setter, assigning it does not compile.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(16)]
        public virtual int VisibleCount
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VisibleCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VisibleCount;
            }
        }
        
        /// <summary>
        /// Boolean passthrough guarded like the others.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(18)]
        public virtual bool HiddenFolders
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HiddenFolders", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HiddenFolders;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HiddenFolders", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.HiddenFolders = value;
            }
        }
        
        /// <summary>
        /// Readable and writable but hidden from the property grid; the value is the library's
        /// ExShellFolder object type.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(19)]
        [Browsable(false)]
        public virtual EXFOLDERVIEWLib.ExShellFolder FirstVisibleFolder
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FirstVisibleFolder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the control's folder object directly, with no caching.
                return ocx.FirstVisibleFolder;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FirstVisibleFolder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The folder object is forwarded as given; the wrapper does not check it for null.
                ocx.FirstVisibleFolder = value;
            }
        }
        
        /// <summary>
        /// -514 is the stock enabled id. It uses the same ambient pattern as the colors, but a bool
        /// needs no conversion.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        [Browsable(true)]
        public override bool Enabled
        {
            // Reads the control's own flag only when the control is attached and its properties
            // are valid; otherwise it returns the Windows Forms base state.
            get
            {
                if ((ocx != null))
                {
                    if (PropsValid())
                    {
                        // Returned directly, because the COM property is already a bool.
                        return ocx.Enabled;
                    }
                }
                return base.Enabled;
            }
            set
            {
                // Setting base.Enabled first keeps the Windows Forms side in step even when no
                // control is attached.
                base.Enabled = value;
                if ((ocx != null))
                {
                    // Pushed to the control only when present, so before attachment the base value
                    // alone records the state.
                    ocx.Enabled = value;
                }
            }
        }
        
        /// <summary>
        /// Boolean passthrough with no local copy.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(21)]
        public virtual bool IconsVisible
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IconsVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.IconsVisible;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IconsVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.IconsVisible = value;
            }
        }
        
        /// <summary>
        /// Writable string passed through unchanged in both directions; the wrapper neither checks
        /// nor trims it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(22)]
        public virtual string Version
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the control's string as is, which may be null if the control gives none.
                return ocx.Version;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // A null or empty string is forwarded exactly as given; how it is handled is up to
                // the control.
                ocx.Version = value;
            }
        }
        
        /// <summary>
        /// String passthrough; the wrapper never checks whether the value names an existing path.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(23)]
        public virtual string ExploreFromHere
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ExploreFromHere", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ExploreFromHere;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ExploreFromHere", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ExploreFromHere = value;
            }
        }
        
        /// <summary>
        /// Read-only count of dropped files as reported by the control. get_DropFilesPathName takes
        /// an index into those files.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(24)]
        public virtual int DropFilesCount
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DropFilesCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DropFilesCount;
            }
        }
        
        /// <summary>
        /// Boolean passthrough guarded the same way as the other wrapper properties.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(26)]
        public virtual bool AllowDropFiles
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AllowDropFiles", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AllowDropFiles;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AllowDropFiles", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AllowDropFiles = value;
            }
        }
        
        /// <summary>
        /// -515 is the stock window-handle id. The handle is exposed as a 32-bit int, is read-only,
        /// and is hidden from the property grid.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-515)]
        [ComAliasNameAttribute("System.Int32")]
        [Browsable(false)]
        public virtual int hwnd
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hwnd", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The control's value is returned as an int with no conversion to IntPtr.
                return ocx.hwnd;
            }
        }
        
        /// <summary>
        /// Boolean passthrough; it needs an attached control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(27)]
        public virtual bool PartialCheck
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PartialCheck", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.PartialCheck;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PartialCheck", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.PartialCheck = value;
            }
        }
        
        /// <summary>
        /// Readable and writable integer offset; no range check is done here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(28)]
        public virtual int VerticalOffset
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VerticalOffset", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VerticalOffset;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VerticalOffset", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.VerticalOffset = value;
            }
        }
        
        /// <summary>
        /// Integer passthrough that mirrors VerticalOffset on the other axis.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(29)]
        public virtual int HorizontalOffset
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HorizontalOffset", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HorizontalOffset;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HorizontalOffset", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.HorizontalOffset = value;
            }
        }
        
        /// <summary>
        /// Read-only integer reported by the control; the wrapper exposes no setter.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(30)]
        public virtual int VerticalOversize
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VerticalOversize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VerticalOversize;
            }
        }
        
        /// <summary>
        /// Read-only counterpart of VerticalOversize on the other axis.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(31)]
        public virtual int HorizontalOversize
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HorizontalOversize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HorizontalOversize;
            }
        }
        
        /// <summary>
        /// Read-only in this wrapper even though it is typed by the library's ScrollBarsEnum.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(32)]
        public virtual EXFOLDERVIEWLib.ScrollBarsEnum Scrollbars
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Scrollbars", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Scrollbars;
            }
        }
        
        /// <summary>
        /// Read-only integer reported by the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(33)]
        public virtual int VerticalWidth
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VerticalWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VerticalWidth;
            }
        }
        
        /// <summary>
        /// Read-only integer reported by the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(34)]
        public virtual int HorizontalHeight
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HorizontalHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.HorizontalHeight;
            }
        }
        
        /// <summary>
        /// -521 is the stock mouse-pointer id. The value stays a raw int with no mapping to Windows
        /// Forms cursors.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-521)]
        public virtual int MousePointer
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the control's integer unchanged.
                return ocx.MousePointer;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.MousePointer = value;
            }
        }
        
        /// <summary>
        /// Boolean passthrough with no local copy.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(35)]
        public virtual bool CanRename
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CanRename", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CanRename;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CanRename", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.CanRename = value;
            }
        }
        
        /// <summary>
        /// Boolean passthrough. It is a separate member from the IncludeFolderEvent event declared
        /// above.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(36)]
        public virtual bool IncludeFolder
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IncludeFolder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.IncludeFolder;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IncludeFolder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.IncludeFolder = value;
            }
        }
        
        /// <summary>
        /// Integer mask passed through unchanged; which bits matter is decided by the control, not
        /// by this wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(37)]
        public virtual int IncludeAttributeMask
        {
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IncludeAttributeMask", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the mask exactly as the control stores it.
                return ocx.IncludeAttributeMask;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IncludeAttributeMask", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.IncludeAttributeMask = value;
            }
        }
        
        /// <summary>
        /// -512 is the stock font id, and the alias marks the COM type as IFontDisp. It uses the
        /// same ambient fallback as the colors.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-512)]
        [Browsable(true)]
        [ComAliasNameAttribute("stdole.IFontDisp")]
        public override System.Drawing.Font Font
        {
            // The control's font is used only when the control is attached and PropsValid is true;
            // otherwise the base Font is returned.
            get
            {
                if ((ocx != null))
                {
                    if (PropsValid())
                    {
                        // AxHost's helper converts the COM font object into a System.Drawing.Font
                        // on every read.
                        return GetFontFromIFont(ocx.Font);
                    }
                }
                return base.Font;
            }
            set
            {
                // Stored on the base first, so the font survives until a control is attached.
                base.Font = value;
                if ((ocx != null))
                {
                    // GetIFontFromFont returns object, so a cast to IFontDisp is required by the
                    // interface property. If the result is not an IFontDisp, the cast throws
                    // InvalidCastException.
                    ocx.Font = ((stdole.IFontDisp)(GetIFontFromFont(value)));
                }
            }
        }
        
        /// <summary>
        /// -522 is the stock mouse-icon id, and the alias marks the COM type as IPictureDisp.
        /// Unlike Font, it has no base fallback and throws while detached.
        /// </summary>
        [ComAliasNameAttribute("stdole.IPictureDisp")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-522)]
        public virtual System.Drawing.Image MouseIcon
        {
            // Both accessors convert between System.Drawing.Image and the COM picture type using
            // AxHost helpers.
            get
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Converts the control's picture object to an Image on every read.
                return GetPictureFromIPicture(ocx.MouseIcon);
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // GetIPictureFromPicture returns object, so the cast to IPictureDisp is needed to
                // match the COM property's type.
                ocx.MouseIcon = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// Get parameter of invoked event.
        /// </summary>
        /// <param name="parameter">Index of parameter.</param>
        /// <returns>Invoked event parameter.</returns>
        /// <remarks>
        /// Mapping: get_EventParam([In] int parameter)
        /// </remarks>
        public virtual object get_EventParam(int parameter)
        {
            // Same guard as the properties, but the exception reports a method invocation.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_EventParam", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The index is passed through without a range check here, and the returned object is
            // untyped.
            object pRet = ocx.get_EventParam(parameter);
            return pRet;
        }

        /// <summary>
        /// Set parameter of invoked event.
        /// </summary>
        /// <param name="parameter">Index of parameter.</param>
        /// <param name="pVal">Value.</param>
        /// <remarks>
        /// Mapping: set_EventParam([In] int parameter, [In] object value)
        /// </remarks>
        public virtual void set_EventParam(int parameter, object pVal)
        {
            // Throws before anything is forwarded when no control is attached.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("set_EventParam", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Index and value go to the control unchanged; any type or range checking happens on
            // the COM side.
            ocx.set_EventParam(parameter, pVal);
        }

        /// <summary>
        /// Get folder from point.
        /// </summary>
        /// <param name="x">X coordinate.</param>
        /// <param name="y">Y coordinate.</param>
        /// <returns>ExShellFolder object.</returns>
        /// <remarks>
        /// Mapping: get_FolderFromPoint([In] int x, [In] int y)
        /// </remarks>
        public virtual EXFOLDERVIEWLib.ExShellFolder get_FolderFromPoint(int x, int y)
        {
            // Guarded like every other wrapper method.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_FolderFromPoint", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The coordinates are forwarded exactly as given; this wrapper does not convert
            // between screen and client space.
            EXFOLDERVIEWLib.ExShellFolder pRet = ocx.get_FolderFromPoint(x, y);
            return pRet;
        }

        /// <summary>
        /// Refreshes the control.
        /// </summary>
        /// <remarks>
        /// Mapping: Refresh()
        /// </remarks>
        public virtual void Refresh()
        {
            // Declared virtual without override, this hides Control.Refresh. A call through an
            // AxExFolderView reference reaches the control, while a call through a Control
            // reference runs the Windows Forms repaint instead.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Refresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Forwards only to the control; the base Control.Refresh is not called from here.
            ocx.Refresh();
        }

        /// <summary>
        /// Make sure folder is visible.
        /// </summary>
        /// <param name="folder">Folder path or ExShellFolder object.</param>
        /// <remarks>
        /// Mapping: EnsureVisible([In] object folder)
        /// </remarks>
        public virtual void EnsureVisible(object folder)
        {
            // Fails with InvalidActiveXStateException before forwarding if ocx is null.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("EnsureVisible", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Typed as object, so a path string or a folder object can both be passed and are
            // forwarded without inspection.
            ocx.EnsureVisible(folder);
        }

        /// <summary>
        /// Get shell folder.
        /// </summary>
        /// <param name="path">Folder path.</param>
        /// <returns>Shell folder.</returns>
        /// <remarks>
        /// Mapping: get_ShellFolder([In] object path)
        /// </remarks>
        public virtual EXFOLDERVIEWLib.ExShellFolder get_ShellFolder(object path)
        {
            // Guarded like the other methods; a detached control throws instead of returning null.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_ShellFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The path argument is passed as an untyped object and the control's folder object is
            // returned directly.
            EXFOLDERVIEWLib.ExShellFolder pRet = ocx.get_ShellFolder(path);
            return pRet;
        }

        /// <summary>
        /// Get drop file.
        /// </summary>
        /// <param name="index">Index of drop file.</param>
        /// <returns>Drop file path.</returns>
        /// <remarks>
        /// Mapping: get_DropFilesPathName([In] int index)
        /// </remarks>
        public virtual string get_DropFilesPathName(int index)
        {
            // Throws when detached rather than returning an empty string.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_DropFilesPathName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The index is not checked against DropFilesCount here; the control decides what an
            // out-of-range index yields.
            string pRet = ocx.get_DropFilesPathName(index);
            return pRet;
        }

        /// <summary>
        /// Get special folder path.
        /// </summary>
        /// <param name="specialFolder">Special folder.</param>
        /// <returns>Folder path.</returns>
        /// <remarks>
        /// Mapping: get_SpecialFolderPath([In] EXFOLDERVIEWLib.SpecialFolderPathEnum specialFolder)
        /// </remarks>
        public virtual string get_SpecialFolderPath(EXFOLDERVIEWLib.SpecialFolderPathEnum specialFolder)
        {
            // Guarded like the other methods.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_SpecialFolderPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The enum value is passed to the control as given and its path string is returned
            // unchanged.
            string pRet = ocx.get_SpecialFolderPath(specialFolder);
            return pRet;
        }

        /// <summary>
        /// Create Sink helper function.
        /// </summary>
        protected override void CreateSink()
        {
            // Any exception while building or connecting the sink is caught and discarded. The
            // control still loads, but no control events reach the public events, and cookie keeps
            // its previous value.
            try
            {
                // The sink must exist before the cookie, because the connection point needs the
                // sink instance to deliver calls to.
                this.eventMulticaster = new AxExFolderViewEventMulticaster(this);
                // Connects the sink to the ocx event source for the _IExFolderViewEvents
                // interface; the cookie is kept so DetachSink can undo the connection.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(EXFOLDERVIEWLib._IExFolderViewEvents));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Detach Sink helper function.
        /// </summary>
        protected override void DetachSink()
        {
            // Every exception is caught, including the NullReferenceException raised when
            // CreateSink never assigned cookie, so detaching never passes an error on to AxHost.
            try
            {
                // Ends delivery of control events to the sink; after this the public events stop
                // firing.
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Attach interface helper function.
        /// </summary>
        protected override void AttachInterfaces()
        {
            // If GetOcx throws or the cast fails, the catch leaves ocx null. After that, wrapper
            // members throw InvalidActiveXStateException and the ambient properties use base
            // values.
            try
            {
                // The cast succeeds only if the running object implements IExFolderView; a null
                // result from GetOcx simply leaves ocx null.
                this.ocx = ((EXFOLDERVIEWLib.IExFolderView)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        // -----------------------------------------------------
        // Event raise functions used by event proxy.
        // -----------------------------------------------------
        internal void RaiseOnKeyDownEvent(object sender, _IExFolderViewEvents_KeyDownEvent e)
        {
            // With no subscribers nothing is raised. Sender and arguments pass through unchanged,
            // so handlers see whatever sender the caller supplies, which need not be this control.
            if ((this.KeyDownEvent != null))
            {
                // Handlers run on the caller's thread, in subscription order, as for any multicast
                // delegate.
                this.KeyDownEvent(sender, e);
            }
        }

        /// <summary>
        /// Same forward-if-subscribed pattern as the key-down raiser, for key-up.
        /// </summary>
        internal void RaiseOnKeyUpEvent(object sender, _IExFolderViewEvents_KeyUpEvent e)
        {
            if ((this.KeyUpEvent != null))
            {
                this.KeyUpEvent(sender, e);
            }
        }

        internal void RaiseOnKeyPressEvent(object sender, _IExFolderViewEvents_KeyPressEvent e)
        {
            if ((this.KeyPressEvent != null))
            {
                this.KeyPressEvent(sender, e);
            }
        }

        /// <summary>
        /// Click carries plain EventArgs, so handlers get no data through the event itself;
        /// DblClick, AfterShellMenuCommand and FolderUpdate are the same.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, System.EventArgs e)
        {
            if ((this.ClickEvent != null))
            {
                this.ClickEvent(sender, e);
            }
        }

        /// <summary>
        /// The argument object is passed by reference, so any field a handler changes on it is
        /// visible to the caller after this returns.
        /// </summary>
        internal void RaiseOnBeforeCollapse(object sender, _IExFolderViewEvents_BeforeCollapseEvent e)
        {
            if ((this.BeforeCollapse != null))
            {
                this.BeforeCollapse(sender, e);
            }
        }

        internal void RaiseOnAfterCollapse(object sender, _IExFolderViewEvents_AfterCollapseEvent e)
        {
            if ((this.AfterCollapse != null))
            {
                this.AfterCollapse(sender, e);
            }
        }

        /// <summary>
        /// Mouse events use the library's own argument types, not Windows Forms MouseEventArgs.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, _IExFolderViewEvents_MouseDownEvent e)
        {
            if ((this.MouseDownEvent != null))
            {
                this.MouseDownEvent(sender, e);
            }
        }

        internal void RaiseOnMouseUpEvent(object sender, _IExFolderViewEvents_MouseUpEvent e)
        {
            if ((this.MouseUpEvent != null))
            {
                this.MouseUpEvent(sender, e);
            }
        }

        internal void RaiseOnMouseMoveEvent(object sender, _IExFolderViewEvents_MouseMoveEvent e)
        {
            if ((this.MouseMoveEvent != null))
            {
                this.MouseMoveEvent(sender, e);
            }
        }

        internal void RaiseOnBeforeExpand(object sender, _IExFolderViewEvents_BeforeExpandEvent e)
        {
            if ((this.BeforeExpand != null))
            {
                this.BeforeExpand(sender, e);
            }
        }

        internal void RaiseOnAfterExpand(object sender, _IExFolderViewEvents_AfterExpandEvent e)
        {
            if ((this.AfterExpand != null))
            {
                this.AfterExpand(sender, e);
            }
        }

        /// <summary>
        /// Same pattern: the argument object reaches handlers unchanged, and nothing happens if
        /// none are attached.
        /// </summary>
        internal void RaiseOnBeforeSelChanged(object sender, _IExFolderViewEvents_BeforeSelChangedEvent e)
        {
            if ((this.BeforeSelChanged != null))
            {
                this.BeforeSelChanged(sender, e);
            }
        }

        internal void RaiseOnAfterSelChanged(object sender, _IExFolderViewEvents_AfterSelChangedEvent e)
        {
            if ((this.AfterSelChanged != null))
            {
                this.AfterSelChanged(sender, e);
            }
        }

        /// <summary>
        /// Plain EventArgs, like ClickEvent; nothing is raised when no handler is attached.
        /// </summary>
        internal void RaiseOnDblClick(object sender, System.EventArgs e)
        {
            if ((this.DblClick != null))
            {
                this.DblClick(sender, e);
            }
        }

        internal void RaiseOnBeforeShellMenuCommand(object sender, _IExFolderViewEvents_BeforeShellMenuCommandEvent e)
        {
            if ((this.BeforeShellMenuCommand != null))
            {
                this.BeforeShellMenuCommand(sender, e);
            }
        }

        /// <summary>
        /// Carries plain EventArgs, unlike BeforeShellMenuCommand, which has its own argument type.
        /// </summary>
        internal void RaiseOnAfterShellMenuCommand(object sender, System.EventArgs e)
        {
            if ((this.AfterShellMenuCommand != null))
            {
                this.AfterShellMenuCommand(sender, e);
            }
        }

        /// <summary>
        /// Plain EventArgs; forwarded only when at least one handler is attached.
        /// </summary>
        internal void RaiseOnFolderUpdate(object sender, System.EventArgs e)
        {
            if ((this.FolderUpdate != null))
            {
                this.FolderUpdate(sender, e);
            }
        }

        /// <summary>
        /// The library's argument object is forwarded as is; DropFilesCount and
        /// get_DropFilesPathName are separate calls on the control.
        /// </summary>
        internal void RaiseOnDropFiles(object sender, _IExFolderViewEvents_DropFilesEvent e)
        {
            if ((this.DropFiles != null))
            {
                this.DropFiles(sender, e);
            }
        }

        /// <summary>
        /// Handlers receive the same argument instance the caller passed, so changes they make to
        /// it remain visible to the caller.
        /// </summary>
        internal void RaiseOnDropQueryEffect(object sender, _IExFolderViewEvents_DropQueryEffectEvent e)
        {
            if ((this.DropQueryEffect != null))
            {
                this.DropQueryEffect(sender, e);
            }
        }

        /// <summary>
        /// Raises the IncludeFolderEvent event, which is separate from the IncludeFolder property
        /// above.
        /// </summary>
        internal void RaiseOnIncludeFolderEvent(object sender, _IExFolderViewEvents_IncludeFolderEvent e)
        {
            if ((this.IncludeFolderEvent != null))
            {
                this.IncludeFolderEvent(sender, e);
            }
        }

        /// <summary>
        /// Forwarded only when subscribed, with the argument object unchanged.
        /// </summary>
        internal void RaiseOnAfterCheck(object sender, _IExFolderViewEvents_AfterCheckEvent e)
        {
            if ((this.AfterCheck != null))
            {
                this.AfterCheck(sender, e);
            }
        }

        /// <summary>
        /// Last raiser, with the same pattern: the event is invoked only when it has at least one
        /// handler.
        /// </summary>
        internal void RaiseOnQueryContextMenu(object sender, _IExFolderViewEvents_QueryContextMenuEvent e)
        {
            if ((this.QueryContextMenu != null))
            {
                this.QueryContextMenu(sender, e);
            }
        }
    }
}
