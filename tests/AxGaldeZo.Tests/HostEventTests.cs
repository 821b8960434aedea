/*
 * Each test builds a host control and its event multicaster, then calls the multicaster's event
 * method directly with local variables. It then asserts two things: what the handler saw in the
 * event object, and what the locals hold afterwards. Ref locals are expected to carry back the
 * handler's writes, while arguments passed by value or left untouched keep their values. The final
 * two tests cover an event with no handler and a member called on a host whose ActiveX control was
 * never created.
 */
using System;
using System.Windows.Forms;
using AxGaldeZo;
using Xunit;

namespace AxGaldeZo.Tests
{
    // An event that a control's multicaster receives reaches the handler on the host control
    // (no COM needed: the multicaster is called as the control's connection point would call it).
    // Where the control passes an argument by reference, what the handler writes goes back.
    public class HostEventTests
    {
        [Fact]
        public void TDViewer_MouseMove_ReachesHostAndReturnsHandlerValues()
        {
            var host = new AxTDViewer();
            object sender = null;
            __TDViewer_MouseMoveEvent seen = null;
            // The handler runs before the asserts read seen, so seen.button and seen.y show the
            // values passed in, 1 and 20.25. The writes of x = 40.5 and shift = 0 must reach the
            // caller's ref locals.
            host.MouseMoveEvent += (s, e) => { sender = s; seen = e; e.x = 40.5f; e.shift = 0; };
            short button = 1, shift = 2;
            float x = 10.5f, y = 20.25f;

            new AxTDViewerEventMulticaster(host).MouseMove(ref button, ref shift, ref x, ref y);

            // The sender is the host control, not the multicaster that raised the event.
            Assert.Same(host, sender);
            Assert.Equal(1, seen.button);
            Assert.Equal(20.25f, seen.y);
            Assert.Equal(40.5f, x);
            Assert.Equal(0, shift);
            Assert.Equal(20.25f, y);
        }

        [Fact]
        public void TDViewer_RemovedHandler_IsNoLongerCalled()
        {
            var host = new AxTDViewer();
            int first = 0, second = 0;
            // The handler is kept in h1 so that the same delegate instance can be removed with -=;
            // a fresh lambda would not match it.
            __TDViewer_PDFPageChangeEventHandler h1 = (s, e) => first = e.iCurPage;
            host.PDFPageChange += h1;
            host.PDFPageChange += (s, e) => second = e.iCurPage;
            host.PDFPageChange -= h1;
            short page = 3;

            new AxTDViewerEventMulticaster(host).PDFPageChange(ref page);

            // With page 3, only the remaining handler runs: second becomes 3 and first stays 0.
            Assert.Equal(0, first);
            Assert.Equal(3, second);
        }

        [Fact]
        public void ZALVETOPro_AfterPrintScreenAreaLente_ReachesHostAndReturnsHandlerValues()
        {
            var host = new AxZALVETOPro();
            object[] seen = null;
            host.AfterPrintScreenAreaLente += (s, e) =>
            {
                // The seven arguments are copied into an array before the writes, so the assert
                // can compare them with the values passed in.
                seen = new object[] { e.iIndexStamp, e.sLabelFld, e.iCurrentPage, e.iAngleRotate, e.iLeft, e.iTop, e.iWidth };
                e.sLabelFld = "Totale";
                e.iWidth = 300;
            };
            short index = 1, page = 2, angle = 90, left = 10, top = 20, width = 100;
            string label = "Data";

            new AxZALVETOProEventMulticaster(host).AfterPrintScreenAreaLente(
                ref index, ref label, ref page, ref angle, ref left, ref top, ref width);

            Assert.Equal(new object[] { (short)1, "Data", (short)2, (short)90, (short)10, (short)20, (short)100 }, seen);
            Assert.Equal("Totale", label);
            Assert.Equal(300, width);
            // angle is untouched by the handler and stays 90, while label and width come back as
            // "Totale" and 300.
            Assert.Equal(90, angle);
        }

        [Fact]
        public void ZALVETOPro_StampaDocumento_IsRaisedAsStampaDocumentoEvent()
        {
            var host = new AxZALVETOPro();
            bool raised = false;
            // The multicaster's StampaDocumento reaches the host under the name
            // StampaDocumentoEvent.
            host.StampaDocumentoEvent += (s, e) => { raised = e.bPrintProtocollo; e.bPrintAll = false; };
            bool original = true, protocollo = true, all = true;

            new AxZALVETOProEventMulticaster(host).StampaDocumento(ref original, ref protocollo, ref all);

            Assert.True(raised);
            Assert.False(all);
            // Only bPrintAll is written, so original stays true.
            Assert.True(original);
        }

        [Fact]
        public void PDFUltimate_ResizeThumbs_ReachesHostAndReturnsHandlerValues()
        {
            var host = new AxPDFUltimate();
            short seenThumbs = 0;
            host.ResizeThumbs += (s, e) => { seenThumbs = e.thumbsWidth; e.viewerWidth = 500; };
            short thumbs = 120, viewer = 640;

            new AxPDFUltimateEventMulticaster(host).ResizeThumbs(ref thumbs, ref viewer);

            // thumbs was only read by the handler and stays 120; viewer comes back as 500.
            Assert.Equal(120, seenThumbs);
            Assert.Equal(120, thumbs);
            Assert.Equal(500, viewer);
        }

        [Fact]
        public void TelsaVo_CatturaTesto_And_CatturaMatrice_ReachHost()
        {
            var host = new AxTelsaVo();
            string testo = null;
            host.CatturaTesto += (s, e) => testo = e.testo;
            Array replacement = new[] { "a", "b" };
            host.CatturaMatrice += (s, e) => e.matrix = replacement;
            var multicaster = new AxTelsaVoEventMulticaster(host);
            Array matrix = new[] { 1, 2, 3 };

            // CatturaTesto takes its string by value, while CatturaMatrice takes the array by ref.
            multicaster.CatturaTesto("Fattura 12");
            multicaster.CatturaMatrice(ref matrix);

            Assert.Equal("Fattura 12", testo);
            // Assert.Same shows that the caller's variable now refers to the handler's array
            // itself, not to a copy.
            Assert.Same(replacement, matrix);
        }

        [Fact]
        public void TDOCR_AfterAddZone_ReachesHostAndReturnsHandlerValues()
        {
            var host = new AxTDOCR();
            short seenIndex = 0;
            var shape = new GaldeZo.ShapeZona();
            host.AfterAddZone += (s, e) => { seenIndex = e.iIndexZ; e.iIndexZ = 9; };
            short index = 4;

            // shape is passed by ref as well, but this test checks only the index, which goes from
            // 4 to 9.
            new AxTDOCREventMulticaster(host).AfterAddZone(ref index, ref shape);

            Assert.Equal(4, seenIndex);
            Assert.Equal(9, index);
        }

        [Fact]
        public void TDOCR_CatturaMatrice_PassesMatrixAndSize()
        {
            var host = new AxTDOCR();
            __TDOCR_CatturaMatriceEvent seen = null;
            host.CatturaMatrice += (s, e) => seen = e;
            // The array has 2 rows of 3 columns, so it is passed with 3 as the column count and 2
            // as the row count.
            var matrix = new object[2, 3];

            new AxTDOCREventMulticaster(host).CatturaMatrice(matrix, 3, 2);

            // The event carries the same array instance that was passed in.
            Assert.Same(matrix, seen.matrix);
            Assert.Equal(3, seen.iNumCol);
            Assert.Equal(2, seen.iNumRow);
        }

        [Fact]
        public void BelveTor_KeyDown_ReturnsKeyAndShiftButNotPage()
        {
            var host = new AxBelveTor();
            short seenPage = 0;
            host.KeyDownEvent += (s, e) => { seenPage = e.pagina; e.keyCode = 0; e.shift = 1; e.pagina = 99; };
            short key = (short)Keys.Delete, shift = 0;

            // The page number 5 is passed by value, so the handler's pagina = 99 cannot reach the
            // caller. The key, given as (short)Keys.Delete, and the shift are ref locals and come
            // back as 0 and 1.
            new AxBelveTorEventMulticaster(host).KeyDown(ref key, ref shift, 5);

            Assert.Equal(5, seenPage);
            Assert.Equal(0, key);
            Assert.Equal(1, shift);
        }

        [Fact]
        public void BelveTor_Cliccato_And_TagsDopoSposta_ReachHost()
        {
            var host = new AxBelveTor();
            __BelveTor_CliccatoEvent seen = null;
            object sender = null;
            host.Cliccato += (s, e) => seen = e;
            host.TagsDopoSposta += (s, e) => sender = s;
            var multicaster = new AxBelveTorEventMulticaster(host);

            // Cliccato passes its four arguments by value, and they appear unchanged on the event
            // object.
            multicaster.Cliccato(3, 2, "fattura.pdf", 1);
            multicaster.TagsDopoSposta();

            Assert.Equal(new object[] { (short)3, (short)2, "fattura.pdf", (short)1 },
                new object[] { seen.paginaFile, seen.paginaThumbs, seen.nomeFile, seen.index });
            // TagsDopoSposta carries no arguments but still gives the host as sender.
            Assert.Same(host, sender);
        }

        [Fact]
        public void EventWithoutHandler_IsDropped()
        {
            short page = 3, zoom = 100;
            bool press = true;

            // No handler is attached on any of these hosts, so each call must return without
            // throwing.
            new AxTDViewerEventMulticaster(new AxTDViewer()).PDFPageChange(ref page);
            new AxZALVETOProEventMulticaster(new AxZALVETOPro()).ZoomViewerChange(ref zoom);
            new AxBelveTorEventMulticaster(new AxBelveTor()).CtrlPress(ref press);
            new AxTDOCREventMulticaster(new AxTDOCR()).CatturaTesto("x");

            // The ref values stay as passed: page 3, zoom 100, press true.
            Assert.Equal(3, page);
            Assert.Equal(100, zoom);
            Assert.True(press);
        }

        [Fact]
        public void MembersWithoutTheActiveXControl_ThrowInvalidActiveXState()
        {
            var viewer = new AxTDViewer();
            var pro = new AxZALVETOPro();

            // These hosts never created their ActiveX control, so every access of this kind throws
            // InvalidActiveXStateException, whether it is a property get, a property set or a
            // method call.
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => viewer.TotPagine);
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => viewer.LoadPDF("a.pdf"));
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => pro.CurPageDoc = 2);
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => pro.AddPostIt());
        }
    }
}
