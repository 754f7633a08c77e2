using System.Runtime.InteropServices;

namespace EXFOLDERVIEWLib
{
    /// <summary>
    /// Coclass interface: the type that code declares and creates with new, backed by ExFolderViewClass.
    /// </summary>
    [ComImport]
    [Guid("A76820AF-F2CB-4C27-8FDD-DB1B75201B52")]
    [CoClass(typeof(ExFolderViewClass))]
    public interface ExFolderView : IExFolderView, _IExFolderViewEvents_Event
    {
    }
}
