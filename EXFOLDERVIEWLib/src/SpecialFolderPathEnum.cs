/*
 * Special folder choices, numbered from 0. The numbers skip 12 to 15 and 28, so the values are not
 * contiguous, and code that visits every value should use Enum.GetValues rather than counting.
 */
namespace EXFOLDERVIEWLib
{
    public enum SpecialFolderPathEnum
    {
        Desktop = 0,
        Internet = 1,
        Programs = 2,
        ControlPanel = 3,
        Printers = 4,
        Personal = 5,
        Favorites = 6,
        Startup = 7,
        Recent = 8,
        SendTo = 9,
        Recycled = 10,
        StartMenu = 11,
        DesktopDir = 16,
        MyComputer = 17,
        Network = 18,
        NetHood = 19,
        Fonts = 20,
        Templates = 21,
        CommonStartMenu = 22,
        CommonPrograms = 23,
        CommonStartup = 24,
        CommonDesktopDir = 25,
        AppData = 26,
        PrintHood = 27,
        AltStartup = 29,
        CommonAltStartup = 30,
        CommonFavorites = 31,
        InternetCache = 32,
        Cookies = 33,
        History = 34
    }
}
