using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// Coclass interface: the type that code declares and creates with new, backed by ExShellFolderClass.
    /// </summary>
    [ComImport]
    [Guid("FB528C4D-DE30-4A74-A70E-28D898D57B1A")]
    [CoClass(typeof(ExShellFolderClass))]
    public interface ExShellFolder : IExShellFolder
    {
    }
}
