/*
 * Manages event sinks attached to a COM object's connection point and detaches them on teardown.
 * The constructor only stores the container cast to IConnectionPointContainer. Init looks up the
 * connection point and creates the sink list, so it must run before either is used. Finalize,
 * called directly or through Dispose, unadvises the cookie of each listed sink and releases the
 * connection point while holding a lock on this instance.
 */
namespace QRMAKERLib {
    using System;
    using System.Runtime.InteropServices;

    internal sealed partial class _DQRmakerEvents_EventProvider : _DQRmakerEvents_Event, IDisposable {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Sink helpers whose cookies Finalize passes to Unadvise; null until Init runs.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
            
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tmpConnectionPoint = null;
            // Interface identifier passed to FindConnectionPoint to select which event interface's
            // connection point is returned.
            Guid iid_tmp = new System.Guid(new byte[] { 
                         194, 15, 48, 13, 234, 178, 209, 17, 141, 59, 68, 69, 83, 84, 0, 0 });
            m_ConnectionPointContainer.FindConnectionPoint(ref iid_tmp, out tmpConnectionPoint);
            m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint)tmpConnectionPoint;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public _DQRmakerEvents_EventProvider(Object container) {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        public void Finalize() {
            System.Threading.Monitor.Enter(this);
            try {
                // When Init never ran the connection point is null, so the sink list is not
                // touched and nothing is released.
                if (m_ConnectionPoint != null) {
                    foreach (_DQRmakerEvents_SinkHelper sink in m_aEventSinkHelpers) {
                        m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            } catch (Exception) {
            } finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void Dispose() {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
}
