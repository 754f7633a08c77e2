using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// Coclass interface: the type that code declares and creates with new, backed by ExFolderComboClass.
    /// </summary>
    [ComImport]
    [Guid("68A0DD65-31CF-41F4-BBDB-9F8EED47265F")]
    [CoClass(typeof(ExFolderComboClass))]
    public interface ExFolderCombo : IExFolderCombo, _IExFolderComboEvents_Event
    {
    }
}
