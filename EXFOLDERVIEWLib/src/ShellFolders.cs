using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// Coclass interface: the type that code declares and creates with new, backed by ShellFoldersClass.
    /// </summary>
    [ComImport]
    [Guid("F3D9AADD-5BB6-4C33-94C6-03AD64F4D4F3")]
    [CoClass(typeof(ShellFoldersClass))]
    public interface ShellFolders : IExShellFolders
    {
    }
}
