/*
 * Two appearance choices, flat or three-dimensional, numbered zero and one.
 */
namespace EXFOLDERVIEWLib
{
    public enum AppearanceEnum
    {
        Flat = 0,
        ThreeD = 1
    }
}
