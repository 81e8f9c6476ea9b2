// Stand-in for the SNMP client package that part 137 calls (Lextm.SharpSnmpLib), which no registry here serves.
// Messenger sends one GetRequest or SetRequest PDU over UDP and returns the response's variable bindings.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace Lextm.SharpSnmpLib.Messaging
{
    /// <summary>An SNMP operation that failed: no answer in time, an answer with an error status, or a socket error.</summary>
    public class OperationException : Exception
    {
        public OperationException(string message) : base(message) { }
        public OperationException(string message, Exception inner) : base(message, inner) { }
    }

    public static class Messenger
    {
        private const byte GetRequestPdu = 0xA0, ResponsePdu = 0xA2, SetRequestPdu = 0xA3;
        private static int lastRequestId = Environment.TickCount & 0xFFFF;

        public static IList<Variable> Get(VersionCode version, IPEndPoint endpoint, OctetString community, IList<Variable> variables, int timeout)
        {
            return Send(GetRequestPdu, version, endpoint, community, variables, timeout);
        }

        public static IList<Variable> Set(VersionCode version, IPEndPoint endpoint, OctetString community, IList<Variable> variables, int timeout)
        {
            return Send(SetRequestPdu, version, endpoint, community, variables, timeout);
        }

        /// <summary>A timeout of 0 waits without limit, as a socket's receive timeout does.</summary>
        private static IList<Variable> Send(byte pduType, VersionCode version, IPEndPoint endpoint, OctetString community, IList<Variable> variables, int timeout)
        {
            int requestId = Interlocked.Increment(ref lastRequestId);
            byte[] request = Encode(pduType, version, community, requestId, variables);
            using (var socket = new Socket(endpoint.AddressFamily, SocketType.Dgram, ProtocolType.Udp))
            {
                socket.ReceiveTimeout = timeout;
                var buffer = new byte[65535];
                try
                {
                    socket.Connect(endpoint);
                    socket.Send(request);
                    while (true)
                    {
                        int received = socket.Receive(buffer);
                        IList<Variable> result;
                        if (TryDecodeResponse(buffer, received, requestId, out result)) return result;
                    }
                }
                catch (SocketException ex)
                {
                    // A timeout raises OperationException itself in this stub, where the library
                    // raises its TimeoutException, a subclass of OperationException; callers that
                    // catch OperationException see both.
                    if (ex.SocketErrorCode == SocketError.TimedOut || ex.SocketErrorCode == SocketError.WouldBlock)
                        throw new OperationException("no response from " + endpoint + " within " + timeout + " ms", ex);
                    throw new OperationException("SNMP request to " + endpoint + " failed: " + ex.Message, ex);
                }
            }
        }

        private static byte[] Encode(byte pduType, VersionCode version, OctetString community, int requestId, IList<Variable> variables)
        {
            var bindings = new List<byte>();
            foreach (var v in variables)
                bindings.AddRange(Ber.Encode(Ber.Sequence, v.Id.ToBytes().Concat(v.Data.ToBytes()).ToArray()));
            var pdu = new List<byte>();
            pdu.AddRange(Ber.Encode(Ber.Integer, Ber.IntegerContent(requestId)));
            pdu.AddRange(Ber.Encode(Ber.Integer, new byte[] { 0 }));
            pdu.AddRange(Ber.Encode(Ber.Integer, new byte[] { 0 }));
            pdu.AddRange(Ber.Encode(Ber.Sequence, bindings.ToArray()));
            var message = new List<byte>();
            message.AddRange(Ber.Encode(Ber.Integer, Ber.IntegerContent((int)version)));
            message.AddRange(community.ToBytes());
            message.AddRange(Ber.Encode(pduType, pdu.ToArray()));
            return Ber.Encode(Ber.Sequence, message.ToArray());
        }

        /// <summary>False for a datagram that answers another request; throws for a response with an error status.</summary>
        private static bool TryDecodeResponse(byte[] buffer, int length, int requestId, out IList<Variable> result)
        {
            result = null;
            var datagram = new byte[length];
            Array.Copy(buffer, datagram, length);
            int pos = 0;
            byte[] message, content;
            if (Ber.Read(datagram, ref pos, out message) != Ber.Sequence) return false;
            pos = 0;
            Ber.Read(message, ref pos, out content);            // version
            Ber.Read(message, ref pos, out content);            // community
            byte[] pdu;
            if (Ber.Read(message, ref pos, out pdu) != ResponsePdu) return false;
            pos = 0;
            Ber.Read(pdu, ref pos, out content);
            if (Ber.ToInteger(content, false) != requestId) return false;
            Ber.Read(pdu, ref pos, out content);
            long errorStatus = Ber.ToInteger(content, false);
            Ber.Read(pdu, ref pos, out content);
            long errorIndex = Ber.ToInteger(content, false);
            // A nonzero error status raises a plain OperationException here, where the library
            // raises its ErrorException, a subclass of OperationException that carries the
            // response.
            if (errorStatus != 0)
                throw new OperationException("error in response: status " + errorStatus + ", index " + errorIndex);
            byte[] bindings;
            Ber.Read(pdu, ref pos, out bindings);
            var list = new List<Variable>();
            for (int at = 0; at < bindings.Length;)
            {
                byte[] binding, idContent, valueContent;
                Ber.Read(bindings, ref at, out binding);
                int inner = 0;
                Ber.Read(binding, ref inner, out idContent);
                byte tag = Ber.Read(binding, ref inner, out valueContent);
                list.Add(new Variable(ObjectIdentifier.Decode(idContent), Ber.DecodeData(tag, valueContent)));
            }
            result = list;
            return true;
        }
    }
}
