/*
 * Stores the AxTDViewerArea given to its constructor, in an object that implements
 * GaldeZo.__TDViewerArea for COM interop.
 */
namespace AxGaldeZo
{
    using System.Drawing.Design;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using System.Windows.Forms.Design;

    /// <summary>
    /// With ClassInterfaceType.None, COM clients reach this object only through the interfaces it
    /// implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxTDViewerAreaEventMulticaster : GaldeZo.__TDViewerArea
    {
        private AxTDViewerArea parent;
        public AxTDViewerAreaEventMulticaster(AxTDViewerArea parent)
        {
            this.parent = parent;
        }
    }
}
