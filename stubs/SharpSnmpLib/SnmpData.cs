// Stand-in for the SNMP client package that part 137 calls (Lextm.SharpSnmpLib), which no registry here serves.
// Only the data types 137 uses, each with its BER encoding (X.690, SNMP's application types from RFC 1155).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text;

namespace Lextm.SharpSnmpLib
{
    /// <summary>An SNMP value: its BER tag and its content octets.</summary>
    public interface ISnmpData
    {
        byte[] ToBytes();
    }

    /// <summary>
    /// The library also defines V3. This stub has only V1 and V2, and Encode builds every message
    /// in the community-based v1/v2c form.
    /// </summary>
    public enum VersionCode
    {
        V1 = 0,
        V2 = 1
    }

    public sealed class Integer32 : ISnmpData
    {
        private readonly int value;
        public Integer32(int value) { this.value = value; }
        public int ToInt32() { return value; }
        public override string ToString() { return value.ToString(); }
        public byte[] ToBytes() { return Ber.Encode(Ber.Integer, Ber.IntegerContent(value)); }
    }

    public sealed class OctetString : ISnmpData
    {
        private readonly byte[] raw;
        /// <summary>
        /// A null text gives an empty string in this stub, where the library's constructor throws
        /// ArgumentNullException.
        /// </summary>
        public OctetString(string text) { raw = Encoding.UTF8.GetBytes(text ?? ""); }
        public OctetString(byte[] raw) { this.raw = raw; }
        public byte[] GetRaw() { return raw; }
        public override string ToString() { return Encoding.UTF8.GetString(raw); }
        public byte[] ToBytes() { return Ber.Encode(Ber.OctetString, raw); }
    }

    public sealed class IP : ISnmpData
    {
        private readonly byte[] raw;
        public IP(string address) { raw = IPAddress.Parse(address).GetAddressBytes(); }
        public IP(byte[] raw) { this.raw = raw; }
        public override string ToString() { return new IPAddress(raw).ToString(); }
        public byte[] ToBytes() { return Ber.Encode(Ber.IpAddress, raw); }
    }

    public sealed class ObjectIdentifier : ISnmpData
    {
        private readonly uint[] ids;
        public ObjectIdentifier(string dotted)
        {
            ids = dotted.Trim().TrimStart('.').Split('.').Select(uint.Parse).ToArray();
            if (ids.Length < 2) throw new ArgumentException("an object identifier has at least two arcs: " + dotted);
        }
        public ObjectIdentifier(uint[] ids) { this.ids = ids; }
        public override string ToString() { return string.Join(".", ids); }
        public override bool Equals(object obj) { var other = obj as ObjectIdentifier; return other != null && ids.SequenceEqual(other.ids); }
        public override int GetHashCode() { return ToString().GetHashCode(); }
        public byte[] ToBytes() { return Ber.Encode(Ber.ObjectIdentifier, Content()); }

        internal byte[] Content()
        {
            var bytes = new List<byte>();
            AddBase128(bytes, ids[0] * 40 + ids[1]);
            for (int i = 2; i < ids.Length; i++) AddBase128(bytes, ids[i]);
            return bytes.ToArray();
        }

        private static void AddBase128(List<byte> bytes, uint value)
        {
            var groups = new Stack<byte>();
            groups.Push((byte)(value & 0x7F));
            for (value >>= 7; value > 0; value >>= 7) groups.Push((byte)(0x80 | (value & 0x7F)));
            bytes.AddRange(groups);
        }

        internal static ObjectIdentifier Decode(byte[] content)
        {
            var ids = new List<uint>();
            uint current = 0;
            foreach (byte b in content)
            {
                current = (current << 7) | (uint)(b & 0x7F);
                if ((b & 0x80) != 0) continue;
                if (ids.Count == 0) { uint first = Math.Min(current / 40, 2); ids.Add(first); ids.Add(current - first * 40); }
                else ids.Add(current);
                current = 0;
            }
            return new ObjectIdentifier(ids.ToArray());
        }
    }

    /// <summary>NULL, and the v2c exceptions noSuchObject, noSuchInstance and endOfMibView.</summary>
    public sealed class Null : ISnmpData
    {
        /// <summary>
        /// This stub keeps noSuchObject, noSuchInstance and endOfMibView as Null with another tag.
        /// The library has separate NoSuchObject, NoSuchInstance and EndOfMibView classes, so a
        /// type test for those classes finds nothing here.
        /// </summary>
        private readonly byte tag;
        public Null() : this(Ber.Null) { }
        internal Null(byte tag) { this.tag = tag; }
        public override string ToString() { return tag == Ber.Null ? "Null" : tag == 0x80 ? "NoSuchObject" : tag == 0x81 ? "NoSuchInstance" : "EndOfMibView"; }
        public byte[] ToBytes() { return Ber.Encode(tag, new byte[0]); }
    }

    /// <summary>Counter32, Gauge32 and TimeTicks: an unsigned 32-bit number under its application tag.</summary>
    public sealed class UnsignedData : ISnmpData
    {
        /// <summary>
        /// One class with a tag stands in for the library's separate Counter32, Gauge32 and
        /// TimeTicks classes. DecodeData returns this type for all three, so a cast to any of those
        /// library types has no counterpart in this stub.
        /// </summary>
        private readonly byte tag;
        private readonly uint value;
        internal UnsignedData(byte tag, uint value) { this.tag = tag; this.value = value; }
        public override string ToString() { return value.ToString(); }
        public byte[] ToBytes() { return Ber.Encode(tag, Ber.IntegerContent(value)); }
    }

    public sealed class Variable
    {
        public Variable(ObjectIdentifier id) : this(id, new Null()) { }
        public Variable(ObjectIdentifier id, ISnmpData data) { Id = id; Data = data; }
        public ObjectIdentifier Id { get; private set; }
        public ISnmpData Data { get; private set; }
        public override string ToString() { return Id + " = " + Data; }
    }

    internal static class Ber
    {
        internal const byte Integer = 0x02, OctetString = 0x04, Null = 0x05, ObjectIdentifier = 0x06, Sequence = 0x30;
        internal const byte IpAddress = 0x40, Counter32 = 0x41, Gauge32 = 0x42, TimeTicks = 0x43;

        internal static byte[] Encode(byte tag, byte[] content)
        {
            var result = new List<byte> { tag };
            int length = content.Length;
            if (length < 0x80) result.Add((byte)length);
            else
            {
                var lengthBytes = new List<byte>();
                for (; length > 0; length >>= 8) lengthBytes.Insert(0, (byte)(length & 0xFF));
                result.Add((byte)(0x80 | lengthBytes.Count));
                result.AddRange(lengthBytes);
            }
            result.AddRange(content);
            return result.ToArray();
        }

        internal static byte[] IntegerContent(long value)
        {
            var bytes = new List<byte>();
            do { bytes.Insert(0, (byte)(value & 0xFF)); value >>= 8; }
            while (!(value == 0 && (bytes[0] & 0x80) == 0) && !(value == -1 && (bytes[0] & 0x80) != 0));
            return bytes.ToArray();
        }

        /// <summary>Reads one tag-length-value at pos; returns the tag and its content, and moves pos past it.</summary>
        internal static byte Read(byte[] buffer, ref int pos, out byte[] content)
        {
            byte tag = buffer[pos++];
            int length = buffer[pos++];
            if ((length & 0x80) != 0)
            {
                int count = length & 0x7F;
                length = 0;
                for (int i = 0; i < count; i++) length = (length << 8) | buffer[pos++];
            }
            if (length < 0 || pos + length > buffer.Length) throw new FormatException("BER length runs past the message");
            content = new byte[length];
            Array.Copy(buffer, pos, content, 0, length);
            pos += length;
            return tag;
        }

        internal static long ToInteger(byte[] content, bool unsigned)
        {
            long value = (!unsigned && content.Length > 0 && (content[0] & 0x80) != 0) ? -1 : 0;
            foreach (byte b in content) value = (value << 8) | b;
            return value;
        }

        internal static ISnmpData DecodeData(byte tag, byte[] content)
        {
            switch (tag)
            {
                case Integer: return new Integer32((int)ToInteger(content, false));
                case OctetString: return new Lextm.SharpSnmpLib.OctetString(content);
                case ObjectIdentifier: return Lextm.SharpSnmpLib.ObjectIdentifier.Decode(content);
                case IpAddress: return new IP(content);
                case Counter32: case Gauge32: case TimeTicks: return new UnsignedData(tag, (uint)ToInteger(content, true));
                case Null: case 0x80: case 0x81: case 0x82: return new Lextm.SharpSnmpLib.Null(tag);
                default: throw new FormatException("unknown SNMP data type 0x" + tag.ToString("X2"));
            }
        }
    }
}
