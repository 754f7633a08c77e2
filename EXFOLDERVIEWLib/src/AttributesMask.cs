/*
 * Masks that select groups of AttributesEnum bits.
 */
namespace EXFOLDERVIEWLib
{
    public enum AttributesMask
    {
        AllAttributes = -1,
        /// <summary>
        /// 375 = 1+2+4+16+32+64+256, exactly CanCopy through DropTarget.
        /// </summary>
        CapabilityAttributes = 375,
        DisplayAttributes = 983040,
        ContentsAttributes = int.MinValue,
        MiscellaneousAttributes = -1048576
    }
}
