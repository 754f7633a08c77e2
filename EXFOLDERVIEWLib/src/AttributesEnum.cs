/*
 * Attribute flags for a shell folder item. Each value is a single bit, so they combine with
 * bitwise OR. HasSubfolder is int.MinValue because its bit is the sign bit of an int.
 */
namespace EXFOLDERVIEWLib
{
    public enum AttributesEnum
    {
        CanCopy = 1,
        CanMove = 2,
        CanLink = 4,
        CanRename = 16,
        CanDelete = 32,
        HasPropSheet = 64,
        DropTarget = 256,
        Shortcut = 65536,
        Share = 131072,
        ReadOnly = 262144,
        Hidden = 524288,
        HasSubfolder = int.MinValue,
        IsFileSysAncestor = 268435456,
        IsFolder = 536870912,
        IsFileSystem = 1073741824,
        Validate = 16777216,
        Removable = 33554432,
        IsCompressed = 67108864,
        IsBrowsable = 134217728,
        NonEnumerated = 1048576,
        NewContent = 2097152
    }
}
