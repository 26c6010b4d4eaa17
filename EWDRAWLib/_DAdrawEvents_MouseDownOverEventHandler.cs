/*
 * Declares a delegate for a mouse-down event carrying integer window positions and three double
 * coordinates.
 */
namespace EWDRAWLib
{


    /// <summary>
    /// ComVisible(false) keeps this delegate out of COM type exports.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DAdrawEvents_MouseDownOverEventHandler(short iType, short Button, short Shift, int xWin, int yWin, double xCoordinate, double yCoordinate, double zCoordinate);
}
