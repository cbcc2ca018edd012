/*
 * Internal contract for an owner object: redraw requests plus horizontal and vertical size
 * differences.
 */
namespace dalneVia
{
    internal interface iGridParent
    {
        void Invalidate();
        void AutoWidthHeightDiff(int diffX, int diffY);
    }
}
