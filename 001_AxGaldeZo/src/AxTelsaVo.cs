/*
 * Hosts a text-capture ActiveX control in Windows Forms and forwards its methods, properties and
 * two events. AxHost first calls AttachInterfaces, which casts the created control into ocx. It
 * then calls CreateSink, which advises an AxTelsaVoEventMulticaster on the __TelsaVo connection
 * point, and DetachSink later disconnects that sink. Every member checks ocx and throws
 * InvalidActiveXStateException while it is null; otherwise it delegates straight to the control.
 * Events reach subscribers through the multicaster calling the internal RaiseOn methods.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.ComponentModel;
namespace AxGaldeZo
{
/// <summary>
/// Windows Forms host for the text-capture ActiveX control.
/// </summary>
[DesignTimeVisible(true)]
[DefaultEvent("CatturaTesto")]
[AxHost.Clsid("{26fede9b-4adc-4e43-9992-79451840e922}")]
public class AxTelsaVo : AxHost
{
    /// <summary>
    /// Null until AttachInterfaces succeeds; that method discards any exception, so ocx can stay
    /// null, and then every wrapper member throws.
    /// </summary>
    private GaldeZo._TelsaVo ocx;
    /// <summary>
    /// Holds the sink built in CreateSink, keeping a managed reference to it while the connection
    /// exists.
    /// </summary>
    private AxTelsaVoEventMulticaster eventMulticaster;
    /// <summary>
    /// Set in CreateSink and used by DetachSink to unadvise; it stays null if creating the
    /// connection failed.
    /// </summary>
    private AxHost.ConnectionPointCookie cookie;
    /// <summary>
    /// The class ID string passed to the base constructor is the one in the Clsid attribute,
    /// without braces.
    /// </summary>
    public AxTelsaVo()
        : base("26fede9b-4adc-4e43-9992-79451840e922")
    {
    }
    /// <summary>
    /// Write-only, with no getter; it is hidden from the property grid and from designer
    /// serialization, so the designer never writes its value.
    /// </summary>
    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DispId(1745027073)]
    public virtual bool OnlySplit
    {
        set
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OnlySplit", AxHost.ActiveXInvokeKind.PropertySet);
            }
            ocx.OnlySplit = value;
        }
    }
    /// <summary>
    /// Readable and writable at run time and hidden from designer serialization; unlike OnlySplit,
    /// it stays visible in the property grid.
    /// </summary>
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    [DispId(1745027072)]
    public virtual bool ShowCampi
    {
        get
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ShowCampi", AxHost.ActiveXInvokeKind.PropertyGet);
            }
            return ocx.ShowCampi;
        }
        set
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ShowCampi", AxHost.ActiveXInvokeKind.PropertySet);
            }
            ocx.ShowCampi = value;
        }
    }
    /// <summary>
    /// Raised only through RaiseOnCatturaTesto; when there are no subscribers the event is dropped.
    /// </summary>
    public event __TelsaVo_CatturaTestoEventHandler CatturaTesto;
    public event __TelsaVo_CatturaMatriceEventHandler CatturaMatrice;
    public virtual void AddColonna(short da , short a )
    {
        if (ocx == null)
        {
            throw new AxHost.InvalidActiveXStateException("AddColonna", AxHost.ActiveXInvokeKind.MethodInvoke);
        }
        ocx.AddColonna(da, a);
    }
    public virtual bool OpenPDF(string strPDF , short page )
    {
        if (ocx == null)
        {
            throw new AxHost.InvalidActiveXStateException("OpenPDF", AxHost.ActiveXInvokeKind.MethodInvoke);
        }
        // Returns the control's result unchanged; the meaning of the page value is left to the
        // control.
        bool returnValue = ocx.OpenPDF(strPDF, page);
        return returnValue;
    }
    public virtual bool AggiungiCampo(float x1 , float y1 , float x2 , float y2 , ref string txtExtracted )
    {
        if (ocx == null)
        {
            throw new AxHost.InvalidActiveXStateException("AggiungiCampo", AxHost.ActiveXInvokeKind.MethodInvoke);
        }
        // txtExtracted is passed by reference, so the control can replace the caller's string on
        // return.
        bool returnValue = ocx.AggiungiCampo(x1, y1, x2, y2, ref txtExtracted);
        return returnValue;
    }
    public virtual void EvidenziaLbl(ref float x , ref float y )
    {
        if (ocx == null)
        {
            throw new AxHost.InvalidActiveXStateException("EvidenziaLbl", AxHost.ActiveXInvokeKind.MethodInvoke);
        }
        // x and y are passed by reference, so the control may change the caller's values.
        ocx.EvidenziaLbl(ref x, ref y);
    }
    public virtual VBA.Collection GetcollTXT()
    {
        if (ocx == null)
        {
            throw new AxHost.InvalidActiveXStateException("GetcollTXT", AxHost.ActiveXInvokeKind.MethodInvoke);
        }
        VBA.Collection returnValue = ocx.GetcollTXT();
        return returnValue;
    }
    public virtual void ExtractText()
    {
        if (ocx == null)
        {
            throw new AxHost.InvalidActiveXStateException("ExtractText", AxHost.ActiveXInvokeKind.MethodInvoke);
        }
        ocx.ExtractText();
    }
    public virtual void DrawRectangle(float lx , float ly , float lWidth , float lHeight )
    {
        if (ocx == null)
        {
            throw new AxHost.InvalidActiveXStateException("DrawRectangle", AxHost.ActiveXInvokeKind.MethodInvoke);
        }
        ocx.DrawRectangle(lx, ly, lWidth, lHeight);
    }
    public virtual void ClosePDF()
    {
        if (ocx == null)
        {
            throw new AxHost.InvalidActiveXStateException("ClosePDF", AxHost.ActiveXInvokeKind.MethodInvoke);
        }
        ocx.ClosePDF();
    }
    /// <summary>
    /// Builds the sink and advises it on the control; any failure is swallowed, so events then
    /// never arrive and cookie stays unset.
    /// </summary>
    protected override void CreateSink()
    {
        try
        {
            eventMulticaster = new AxTelsaVoEventMulticaster(this);
            cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(GaldeZo.__TelsaVo));
        }
        catch (Exception)
        {
        }
    }
    /// <summary>
    /// Any exception from disconnecting is discarded, including the one raised when no cookie was
    /// created.
    /// </summary>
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
    /// <summary>
    /// Casts the result of GetOcx to the control's interface; a failed cast is swallowed and ocx
    /// stays null.
    /// </summary>
    protected override void AttachInterfaces()
    {
        try
        {
            ocx = (GaldeZo._TelsaVo)GetOcx();
        }
        catch (Exception)
        {
        }
    }
    internal void RaiseOnCatturaTesto(object sender , __TelsaVo_CatturaTestoEvent e )
    {
        // Checks for subscribers first, so raising with none attached does nothing.
        if (CatturaTesto != null)
        {
            CatturaTesto(sender, e);
        }
    }
    internal void RaiseOnCatturaMatrice(object sender , __TelsaVo_CatturaMatriceEvent e )
    {
        if (CatturaMatrice != null)
        {
            CatturaMatrice(sender, e);
        }
    }
}
/// <summary>
/// Event arguments for the CatturaTesto event.
/// </summary>
public class __TelsaVo_CatturaTestoEvent
{
    /// <summary>
    /// Not copied back: CatturaTesto takes its string by value, so changes a handler makes to this
    /// field do not reach the control.
    /// </summary>
    public string testo;
    public __TelsaVo_CatturaTestoEvent(string testo )
    {
        this.testo = testo;
    }
}
/// <summary>
/// Event arguments for the CatturaMatrice event.
/// </summary>
public class __TelsaVo_CatturaMatriceEvent
{
    public System.Array matrix;
    public __TelsaVo_CatturaMatriceEvent(System.Array matrix )
    {
        this.matrix = matrix;
    }
}
/// <summary>
/// Forwards the text-capture control's COM events to the hosting control.
/// </summary>
[ClassInterface(ClassInterfaceType.None)]
public class AxTelsaVoEventMulticaster : GaldeZo.__TelsaVo
{
    private AxTelsaVo parent;
    public AxTelsaVoEventMulticaster(AxTelsaVo parent )
    {
        this.parent = parent;
    }
    /// <summary>
    /// Raises with a fresh argument object and writes nothing back, because the parameter is not
    /// ref.
    /// </summary>
    public virtual void CatturaTesto(string testo )
    {
        __TelsaVo_CatturaTestoEvent catturaTestoEvent = new __TelsaVo_CatturaTestoEvent(testo);
        parent.RaiseOnCatturaTesto(parent, catturaTestoEvent);
    }
    /// <summary>
    /// The array goes back through the ref parameter, so if a handler assigns a different array to
    /// matrix, the control receives that array.
    /// </summary>
    public virtual void CatturaMatrice(ref System.Array matrix )
    {
        __TelsaVo_CatturaMatriceEvent catturaMatriceEvent = new __TelsaVo_CatturaMatriceEvent(matrix);
        parent.RaiseOnCatturaMatrice(parent, catturaMatriceEvent);
        matrix = catturaMatriceEvent.matrix;
    }
}
}
