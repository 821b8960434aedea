/*
 * Hosts the preview-area ActiveX control in Windows Forms with the same attach, sink and detach
 * sequence as the other hosts. The class declares no public events, so callers use it by calling
 * the control's methods through GetOcx().
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxGaldeZo
{
    /// <summary>
    /// Windows Forms host for the preview area. Its events come from the control through
    /// AxTDViewerAreaEventMulticaster; the control's methods are reached through GetOcx().
    /// </summary>
    [DesignTimeVisible(true)]
    [AxHost.Clsid("{8d2653c4-a722-4a35-a342-0d2f6844e564}")]
    public class AxTDViewerArea : AxHost
    {
        private GaldeZo._TDViewerArea ocx;
        private AxTDViewerAreaEventMulticaster eventMulticaster;
        private AxHost.ConnectionPointCookie cookie;

        public AxTDViewerArea()
            : base("8d2653c4-a722-4a35-a342-0d2f6844e564")
        {
        }

        protected override void CreateSink()
        {
            try
            {
                eventMulticaster = new AxTDViewerAreaEventMulticaster(this);
                // Advises on __TDViewerArea through ocx, so it depends on AttachInterfaces having
                // set ocx first. A failure is swallowed and leaves cookie null.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(GaldeZo.__TDViewerArea));
            }
            catch (Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                ocx = (GaldeZo._TDViewerArea)GetOcx();
            }
            catch (Exception)
            {
            }
        }
    }
}
