/*
 * Checks that the wrapper's events reach handlers: a page change passes the viewer as sender, and
 * values a handler writes to event arguments come back through the sink's ref parameters.
 */
using System;
using AxVSPDFViewerX;
using Xunit;

namespace AxVSPDFViewerX.Tests
{
	public class EventMulticasterTests
	{
		[Fact]
		public void PageChangeFiredByTheViewerReachesItsHandler()
		{
			using (var viewer = new AxVSPDFViewer())
			{
				object sender = null;
				viewer.OnPageChange += (s, e) => sender = s;
				viewer.CurrentPage = 2;
				Assert.Same(viewer, sender);
			}
		}

		[Fact]
		public void ValuesAHandlerWritesGoBackToTheViewer()
		{
			using (var viewer = new AxVSPDFViewer())
			{
				viewer.OnOpenPassword += (s, e) => { e.password = "segreta"; e.cancel = true; };
				VSPDFViewerX.IVSPDFViewerEvents sink = new AxVSPDFViewerEventMulticaster(viewer);
				string password = "";
				bool cancel = false;
				// Calling through the interface, as the control does, lets the test read the ref
				// values back afterwards.
				sink.OnOpenPassword(ref password, ref cancel);
				Assert.Equal("segreta", password);
				Assert.True(cancel);
			}
		}
	}
}
