/*
 * Sends a job-status report through the generated SOAP proxy to a listener registered with
 * DevReqManager on loopback, and checks that the received XML keeps the report's fields. The port
 * is found by briefly binding a TcpListener to port 0. The callback stores the message, and the
 * finally block unregisters the listener whether or not the send throws.
 */
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Xml;
using DeviceNetDescription = DRADEVIO.OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription;
using DRADEVIO.OpenAPISDK.BaseLayer.DevRequest;
using DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus;
using Xunit;

namespace SoapProxy.Tests
{
    /// <summary>
    /// The device's side of a report (060's proxies, OpenAPI 3.2) against the PC's listener of the
    /// base layer (DevReqManager), on 127.0.0.1.
    /// </summary>
    public class NotifyTests
    {
        [Fact]
        public void JobStatusSentByTheProxyReachesTheListenerWithItsFields()
        {
            // Binding to port 0 makes the OS choose a free port. The probe is stopped right after
            // so that the manager can use that port.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();

            XmlNode received = null;
            var device = new DeviceNetDescription { IPAddress = "127.0.0.1" };
            DevReqManager manager = DevReqManagerFactory.CreateInstance();
            manager.IsSSL = false;
            manager.SetCallBackTimeout(10000);
            // The callback stores the incoming message, which is checked only after the send has
            // returned.
            manager.AddDevReqCallback("DevRptNotifyJobStatus", (sender, e) => received = e.OpenAPIMessage, device, port);
            try
            {
                var proxy = new NotifyJobStatus();
                proxy.Url = string.Format("http://127.0.0.1:{0}/OpenAPI-3-2", port);
                proxy.DevRptHeader = new TypeHeaderReq { ApplicationID = 7, UserName = "user", Password = "pass", Version = new Version { Major = 3, Minor = 2 } };
                var report = new TypeDevRptNotifyJobStatus
                {
                    JobID = 42,
                    JobCommonMode = new JobCommonMode { UserName = "alice" },
                    JobStatus = new JobStatus { Status = EnumStatus.Printing, StatusSpecified = true },
                };
                proxy.DevRptNotifyJobStatus(report);
            }
            finally
            {
                manager.DelDevReqCallback("DevRptNotifyJobStatus", device, port);
            }

            Assert.NotNull(received);
            // Both the namespace and the URL path carry the 3-2 version the proxy posts to.
            Assert.Equal("http://www.dradevio.com/service/OpenAPI-3-2", received.NamespaceURI);
            Assert.Equal("42", received.SelectSingleNode("JobID").InnerText);
            Assert.Equal("alice", received.SelectSingleNode("JobCommonMode/UserName").InnerText);
            Assert.Equal("Printing", received.SelectSingleNode("JobStatus/Status").InnerText);
            // JobDetail was never set, so the message has no element for it.
            Assert.Null(received.SelectSingleNode("JobStatus/JobDetail"));
        }
    }
}
