// Stand-in for one CM530 frequency inverter on a serial line: a Modbus RTU slave that answers
// read-holding-registers (03) and write-single-register (06) frames addressed to it with a correct
// CRC16, over standard input and output (drive.sh puts it behind a pty made by socat). Registers are
// 16 bits, all 0 at start except F0.20 (frequency decimals) = 2. A write is stored and echoed; a
// command to 0x2000 sets the state at 0x3000 (1 forward and 2 reverse give 1 and 2, 6 stop gives 3;
// 7, fault reset, clears the fault code at 0x8000 instead); U1-00 (0x7100) is the set frequency (0x9000) while running and 0
// when stopped, U1-01 (0x7101) the set frequency. Each answered frame is logged as a line.
//   CM530Drive [--address N] [--set HEXREG=VALUE]... [--log FILE]
namespace CM530Drive
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;

    public static class Program
    {
        private static readonly Dictionary<int, ushort> Registers = new Dictionary<int, ushort> { { 0xF014, 2 } };

        public static int Main(string[] args)
        {
            int address = 1;
            TextWriter log = TextWriter.Null;
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--address":
                        address = int.Parse(args[i + 1], CultureInfo.InvariantCulture);
                        break;
                    case "--set":
                        string[] pair = args[i + 1].Split('=');
                        Registers[int.Parse(pair[0], NumberStyles.HexNumber)] = (ushort) int.Parse(pair[1], CultureInfo.InvariantCulture);
                        break;
                    case "--log":
                        log = new StreamWriter(args[i + 1], true) { AutoFlush = true };
                        break;
                    default:
                        Console.Error.WriteLine("usage: CM530Drive [--address N] [--set HEXREG=VALUE]... [--log FILE]");
                        return 2;
                }
            }
            Derive();
            Stream input = Console.OpenStandardInput();
            Stream output = Console.OpenStandardOutput();
            List<byte> frame = new List<byte>();
            byte[] chunk = new byte[256];
            int n;
            while ((n = input.Read(chunk, 0, chunk.Length)) > 0)
            {
                for (int i = 0; i < n; i++)
                {
                    frame.Add(chunk[i]);
                }
                // Requests for 03 and 06 are 8 bytes; a byte that starts no valid frame is dropped.
                while (frame.Count >= 8)
                {
                    byte[] request = frame.GetRange(0, 8).ToArray();
                    if (Crc16(request, 6) != (request[6] | request[7] << 8))
                    {
                        frame.RemoveAt(0);
                        continue;
                    }
                    frame.RemoveRange(0, 8);
                    byte[] reply = request[0] == address ? Answer(request, log) : null;
                    if (reply != null)
                    {
                        output.Write(reply, 0, reply.Length);
                        output.Flush();
                    }
                }
            }
            return 0;
        }

        private static ushort Get(int register)
        {
            ushort value;
            return Registers.TryGetValue(register, out value) ? value : (ushort) 0;
        }

        private static void Derive()
        {
            ushort state = Get(0x3000);
            Registers[0x7100] = state == 1 || state == 2 ? Get(0x9000) : (ushort) 0;
            Registers[0x7101] = Get(0x9000);
        }

        private static byte[] Answer(byte[] request, TextWriter log)
        {
            int register = request[2] << 8 | request[3];
            int value = request[4] << 8 | request[5];
            List<byte> reply = new List<byte> { request[0], request[1] };
            if (request[1] == 3)
            {
                reply.Add((byte) (value * 2));
                for (int i = 0; i < value; i++)
                {
                    ushort v = Get(register + i);
                    reply.Add((byte) (v >> 8));
                    reply.Add((byte) v);
                }
                log.WriteLine("read {0:X4} {1}", register, value);
            }
            else if (request[1] == 6)
            {
                Registers[register] = (ushort) value;
                if (register == 0x2000)
                {
                    if (value == 1 || value == 2)
                    {
                        Registers[0x3000] = (ushort) value;
                    }
                    else if (value == 6)
                    {
                        Registers[0x3000] = 3;
                    }
                    else if (value == 7)
                    {
                        Registers[0x8000] = 0;
                    }
                }
                Derive();
                reply.AddRange(new[] { request[2], request[3], request[4], request[5] });
                log.WriteLine("write {0:X4} {1}", register, value);
            }
            else
            {
                return null;
            }
            int crc = Crc16(reply.ToArray(), reply.Count);
            reply.Add((byte) crc);
            reply.Add((byte) (crc >> 8));
            return reply.ToArray();
        }

        /// <summary>Modbus CRC16: start 0xFFFF, reflected polynomial 0xA001; the low byte is sent first.</summary>
        private static int Crc16(byte[] data, int length)
        {
            int crc = 0xFFFF;
            for (int i = 0; i < length; i++)
            {
                crc ^= data[i];
                for (int bit = 0; bit < 8; bit++)
                {
                    crc = (crc & 1) != 0 ? (crc >> 1) ^ 0xA001 : crc >> 1;
                }
            }
            return crc;
        }
    }
}
