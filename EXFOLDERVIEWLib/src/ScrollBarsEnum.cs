/*
 * Scroll bar choices; Both (3) is Horizontal (1) plus Vertical (2).
 */
namespace EXFOLDERVIEWLib
{
    public enum ScrollBarsEnum
    {
        ScrollNone = 0,
        Horizontal = 1,
        Vertical = 2,
        Both = 3
    }
}
