using System.Net;
using System.Net.Sockets;

namespace OfficeIntegration.Common.Utils
{
    public static class TcpHelper
    {
        /// <summary>
        /// Listens on port zero on all interfaces so the OS assigns a free port, reads that port,
        /// and releases it before returning.
        /// </summary>
        public static int GetRandomUnusedPort()
        {
            var listener = new TcpListener( IPAddress.Any, 0 );
            listener.Start();
            var port = ( (IPEndPoint)listener.LocalEndpoint ).Port;
            listener.Stop();

            return port;
        }
    }
}
