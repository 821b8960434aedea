/*
 * Wraps each event of the viewer's COM source interface in a small argument object and hands it to
 * the hosting AxTDViewer control. Each multicaster method copies its ref parameters into a new
 * argument instance. It then calls the matching RaiseOn method on the parent, passing the parent
 * as sender, and copies every field back into the ref parameters. The fields are public and
 * mutable, so whatever values they hold when the raise call returns go back to the COM control as
 * the event's out values. The multicaster keeps only the parent reference and no other state.
 */
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Drawing.Design;
using System.Drawing.Imaging;
namespace AxGaldeZo
{
/// <summary>
/// Event arguments for the MouseMove event.
/// </summary>
public class __TDViewer_MouseMoveEvent
{
    /// <summary>
    /// These are public mutable fields rather than read-only properties, so that
    /// AxTDViewerEventMulticaster.MouseMove can read back any changes made during the raise call
    /// and return them to the control.
    /// </summary>
    public short button;
    public short shift;
    public float x;
    public float y;
    /// <summary>
    /// Stores the four values as given; neither this constructor nor any other argument constructor
    /// in this file checks ranges or nulls.
    /// </summary>
    public __TDViewer_MouseMoveEvent(short button , short shift , float x , float y )
    {
        this.button = button;
        this.shift = shift;
        this.x = x;
        this.y = y;
    }
}
/// <summary>
/// Event arguments for the MouseDown event.
/// </summary>
public class __TDViewer_MouseDownEvent
{
    /// <summary>
    /// Same four-field layout as the MouseMove arguments; the multicaster's MouseDown writes all
    /// four back after raising.
    /// </summary>
    public short button;
    public short shift;
    public float x;
    public float y;
    public __TDViewer_MouseDownEvent(short button , short shift , float x , float y )
    {
        this.button = button;
        this.shift = shift;
        this.x = x;
        this.y = y;
    }
}
/// <summary>
/// Event arguments for the MouseUp event.
/// </summary>
public class __TDViewer_MouseUpEvent
{
    /// <summary>
    /// Mirrors MouseDown; button and shift pass through exactly as the control reports them, and
    /// this code does not decode them.
    /// </summary>
    public short button;
    public short shift;
    public float x;
    public float y;
    public __TDViewer_MouseUpEvent(short button , short shift , float x , float y )
    {
        this.button = button;
        this.shift = shift;
        this.x = x;
        this.y = y;
    }
}
/// <summary>
/// Event arguments for the RigaColonna event.
/// </summary>
public class __TDViewer_RigaColonnaEvent
{
    /// <summary>
    /// The constructor takes the column before the row, matching the RigaColonna callback, so any
    /// code that builds an instance must keep that order.
    /// </summary>
    public short colonna;
    public short riga;
    public __TDViewer_RigaColonnaEvent(short colonna , short riga )
    {
        this.colonna = colonna;
        this.riga = riga;
    }
}
/// <summary>
/// Event arguments for the AnnotationMove event.
/// </summary>
public class __TDViewer_AnnotationMoveEvent
{
    /// <summary>
    /// Written back to the ref parameter of AnnotationMove, so a handler can change the flag the
    /// control receives.
    /// </summary>
    public bool bMove;
    public __TDViewer_AnnotationMoveEvent(bool bMove )
    {
        this.bMove = bMove;
    }
}
/// <summary>
/// Event arguments for the PostItModificato event.
/// </summary>
public class __TDViewer_PostItModificatoEvent
{
    /// <summary>
    /// Returned to the control through the ref parameter of PostItModificato after the raise call.
    /// </summary>
    public short iIndexPostIt;
    public __TDViewer_PostItModificatoEvent(short iIndexPostIt )
    {
        this.iIndexPostIt = iIndexPostIt;
    }
}
/// <summary>
/// Event arguments for the PDFPageChange event.
/// </summary>
public class __TDViewer_PDFPageChangeEvent
{
    /// <summary>
    /// Copied back into the control's ref page argument once PDFPageChange has raised the event.
    /// </summary>
    public short iCurPage;
    public __TDViewer_PDFPageChangeEvent(short iCurPage )
    {
        this.iCurPage = iCurPage;
    }
}
/// <summary>
/// Event arguments for the AfterPageRotate event.
/// </summary>
public class __TDViewer_AfterPageRotateEvent
{
    /// <summary>
    /// AfterPageRotate writes back both the page and the angle after it raises the event.
    /// </summary>
    public short iCurrentPage;
    public short iAngolo;
    public __TDViewer_AfterPageRotateEvent(short iCurrentPage , short iAngolo )
    {
        this.iCurrentPage = iCurrentPage;
        this.iAngolo = iAngolo;
    }
}
/// <summary>
/// Event arguments for the SelAreaStop event.
/// </summary>
public class __TDViewer_SelAreaStopEvent
{
    /// <summary>
    /// Holds the preview flag and the selected area as four shorts; the constructor order is left,
    /// top, height, width, with height before width.
    /// </summary>
    public bool bShowAnteprimaArea;
    public short iLeftViewer;
    public short iTopViewer;
    public short iHeightViewer;
    public short iWidthViewer;
    public __TDViewer_SelAreaStopEvent(bool bShowAnteprimaArea , short iLeftViewer , short iTopViewer , short iHeightViewer , short iWidthViewer )
    {
        this.bShowAnteprimaArea = bShowAnteprimaArea;
        this.iLeftViewer = iLeftViewer;
        this.iTopViewer = iTopViewer;
        this.iHeightViewer = iHeightViewer;
        this.iWidthViewer = iWidthViewer;
    }
}
/// <summary>
/// Event arguments for the RefreshAnteprimaLente event.
/// </summary>
public class __TDViewer_RefreshAnteprimaLenteEvent
{
    /// <summary>
    /// Five shorts passed through RefreshAnteprimaLente; the arguments carry a width but no
    /// separate height.
    /// </summary>
    public short iCurrentPageLente;
    public short iAngleRotate;
    public short iLeftLente;
    public short iTopLente;
    public short iWidthLente;
    public __TDViewer_RefreshAnteprimaLenteEvent(short iCurrentPageLente , short iAngleRotate , short iLeftLente , short iTopLente , short iWidthLente )
    {
        this.iCurrentPageLente = iCurrentPageLente;
        this.iAngleRotate = iAngleRotate;
        this.iLeftLente = iLeftLente;
        this.iTopLente = iTopLente;
        this.iWidthLente = iWidthLente;
    }
}
/// <summary>
/// Event arguments for the AfterLenteClosed event.
/// </summary>
public class __TDViewer_AfterLenteClosedEvent
{
    /// <summary>
    /// Copied back into the ref flag of AfterLenteClosed after raising.
    /// </summary>
    public bool esterna;
    public __TDViewer_AfterLenteClosedEvent(bool esterna )
    {
        this.esterna = esterna;
    }
}
/// <summary>
/// Event arguments for the AfterProtocolloIvaIsMoved event.
/// </summary>
public class __TDViewer_AfterProtocolloIvaIsMovedEvent
{
    /// <summary>
    /// A string reference, so a handler may replace it, including with null, and
    /// AfterProtocolloIvaIsMoved returns the replacement to the control.
    /// </summary>
    public string sTipoSave;
    public short iPercLeft;
    public short iPercTop;
    public __TDViewer_AfterProtocolloIvaIsMovedEvent(string sTipoSave , short iPercLeft , short iPercTop )
    {
        this.sTipoSave = sTipoSave;
        this.iPercLeft = iPercLeft;
        this.iPercTop = iPercTop;
    }
}
/// <summary>
/// Forwards the viewer's COM events to the hosting control.
/// </summary>
[ClassInterface(ClassInterfaceType.None)]
public class AxTDViewerEventMulticaster : GaldeZo.__TDViewer
{
    /// <summary>
    /// The hosting control whose RaiseOn methods are called; set once in the constructor and used
    /// as both the call target and the sender.
    /// </summary>
    private AxTDViewer parent;
    public AxTDViewerEventMulticaster(AxTDViewer parent )
    {
        this.parent = parent;
    }
    /// <summary>
    /// The control invokes this through the source interface. A new argument object is built on
    /// every call, so nothing carries over between events. If the raise call throws, the copy-back
    /// lines are skipped and the ref parameters keep their incoming values.
    /// </summary>
    public virtual void MouseMove(ref short button , ref short shift , ref float x , ref float y )
    {
        __TDViewer_MouseMoveEvent mouseMoveEvent = new __TDViewer_MouseMoveEvent(button, shift, x, y);
        parent.RaiseOnMouseMoveEvent(parent, mouseMoveEvent);
        button = mouseMoveEvent.button;
        shift = mouseMoveEvent.shift;
        x = mouseMoveEvent.x;
        y = mouseMoveEvent.y;
    }
    /// <summary>
    /// Same round trip as MouseMove: build the arguments, raise, then write all four values back.
    /// </summary>
    public virtual void MouseDown(ref short button , ref short shift , ref float x , ref float y )
    {
        __TDViewer_MouseDownEvent mouseDownEvent = new __TDViewer_MouseDownEvent(button, shift, x, y);
        parent.RaiseOnMouseDownEvent(parent, mouseDownEvent);
        button = mouseDownEvent.button;
        shift = mouseDownEvent.shift;
        x = mouseDownEvent.x;
        y = mouseDownEvent.y;
    }
    /// <summary>
    /// Same pattern again; only the argument type and the RaiseOn method differ from MouseDown.
    /// </summary>
    public virtual void MouseUp(ref short button , ref short shift , ref float x , ref float y )
    {
        __TDViewer_MouseUpEvent mouseUpEvent = new __TDViewer_MouseUpEvent(button, shift, x, y);
        parent.RaiseOnMouseUpEvent(parent, mouseUpEvent);
        button = mouseUpEvent.button;
        shift = mouseUpEvent.shift;
        x = mouseUpEvent.x;
        y = mouseUpEvent.y;
    }
    /// <summary>
    /// Example: the control calls with colonna 3 and riga 5, so the argument object starts as (3,
    /// 5); if the raise call leaves riga at 6, the control sees 3 and 6 on return.
    /// </summary>
    public virtual void RigaColonna(ref short colonna , ref short riga )
    {
        __TDViewer_RigaColonnaEvent rigaColonnaEvent = new __TDViewer_RigaColonnaEvent(colonna, riga);
        parent.RaiseOnRigaColonna(parent, rigaColonnaEvent);
        colonna = rigaColonnaEvent.colonna;
        riga = rigaColonnaEvent.riga;
    }
    public virtual void AnnotationMove(ref bool bMove )
    {
        __TDViewer_AnnotationMoveEvent annotationMoveEvent = new __TDViewer_AnnotationMoveEvent(bMove);
        parent.RaiseOnAnnotationMove(parent, annotationMoveEvent);
        bMove = annotationMoveEvent.bMove;
    }
    public virtual void PostItModificato(ref short iIndexPostIt )
    {
        __TDViewer_PostItModificatoEvent postItModificatoEvent = new __TDViewer_PostItModificatoEvent(iIndexPostIt);
        parent.RaiseOnPostItModificato(parent, postItModificatoEvent);
        iIndexPostIt = postItModificatoEvent.iIndexPostIt;
    }
    public virtual void PDFPageChange(ref short iCurPage )
    {
        __TDViewer_PDFPageChangeEvent pageChangeEvent = new __TDViewer_PDFPageChangeEvent(iCurPage);
        parent.RaiseOnPDFPageChange(parent, pageChangeEvent);
        iCurPage = pageChangeEvent.iCurPage;
    }
    public virtual void AfterPageRotate(ref short iCurrentPage , ref short iAngolo )
    {
        __TDViewer_AfterPageRotateEvent pageRotateEvent = new __TDViewer_AfterPageRotateEvent(iCurrentPage, iAngolo);
        parent.RaiseOnAfterPageRotate(parent, pageRotateEvent);
        iCurrentPage = pageRotateEvent.iCurrentPage;
        iAngolo = pageRotateEvent.iAngolo;
    }
    /// <summary>
    /// All five values go out and all five come back; each write-back targets a different ref, so
    /// their order does not matter.
    /// </summary>
    public virtual void SelAreaStop(ref bool bShowAnteprimaArea , ref short iLeftViewer , ref short iTopViewer , ref short iHeightViewer , ref short iWidthViewer )
    {
        __TDViewer_SelAreaStopEvent selAreaStopEvent = new __TDViewer_SelAreaStopEvent(bShowAnteprimaArea, iLeftViewer, iTopViewer, iHeightViewer, iWidthViewer);
        parent.RaiseOnSelAreaStop(parent, selAreaStopEvent);
        bShowAnteprimaArea = selAreaStopEvent.bShowAnteprimaArea;
        iLeftViewer = selAreaStopEvent.iLeftViewer;
        iTopViewer = selAreaStopEvent.iTopViewer;
        iHeightViewer = selAreaStopEvent.iHeightViewer;
        iWidthViewer = selAreaStopEvent.iWidthViewer;
    }
    /// <summary>
    /// Same round trip with five shorts; a handler can adjust the page, angle or geometry that the
    /// control receives back.
    /// </summary>
    public virtual void RefreshAnteprimaLente(ref short iCurrentPageLente , ref short iAngleRotate , ref short iLeftLente , ref short iTopLente , ref short iWidthLente )
    {
        __TDViewer_RefreshAnteprimaLenteEvent refreshLenteEvent = new __TDViewer_RefreshAnteprimaLenteEvent(iCurrentPageLente, iAngleRotate, iLeftLente, iTopLente, iWidthLente);
        parent.RaiseOnRefreshAnteprimaLente(parent, refreshLenteEvent);
        iCurrentPageLente = refreshLenteEvent.iCurrentPageLente;
        iAngleRotate = refreshLenteEvent.iAngleRotate;
        iLeftLente = refreshLenteEvent.iLeftLente;
        iTopLente = refreshLenteEvent.iTopLente;
        iWidthLente = refreshLenteEvent.iWidthLente;
    }
    public virtual void AfterLenteClosed(ref bool esterna )
    {
        __TDViewer_AfterLenteClosedEvent lenteClosedEvent = new __TDViewer_AfterLenteClosedEvent(esterna);
        parent.RaiseOnAfterLenteClosed(parent, lenteClosedEvent);
        esterna = lenteClosedEvent.esterna;
    }
    /// <summary>
    /// The string goes back by reference, so the control receives whatever string object the field
    /// holds after the raise call.
    /// </summary>
    public virtual void AfterProtocolloIvaIsMoved(ref string sTipoSave , ref short iPercLeft , ref short iPercTop )
    {
        __TDViewer_AfterProtocolloIvaIsMovedEvent protocolloMovedEvent = new __TDViewer_AfterProtocolloIvaIsMovedEvent(sTipoSave, iPercLeft, iPercTop);
        parent.RaiseOnAfterProtocolloIvaIsMoved(parent, protocolloMovedEvent);
        sTipoSave = protocolloMovedEvent.sTipoSave;
        iPercLeft = protocolloMovedEvent.iPercLeft;
        iPercTop = protocolloMovedEvent.iPercTop;
    }
}
}
