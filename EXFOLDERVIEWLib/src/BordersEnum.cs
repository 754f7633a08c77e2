/*
 * Border style choices: no border, or one fixed single line.
 */
namespace EXFOLDERVIEWLib
{
    public enum BordersEnum
    {
        None = 0,
        FixedSingle = 1
    }
}
