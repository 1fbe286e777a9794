// Stand-in for the fingerprint reader SDK class BSSDK and the reader devices it talks to (not in the
// repository; no device here). Only the members BelreRix calls. The devices live on this machine in
// a folder: BSSDK_HOME, else <temp>/BSSDK. It holds
//   devices.txt   one device a line: "<id> <BS_DEVICE_TYPE name> <IPv4 address>" (first use: 1 BioEntry Plus at 127.0.0.1)
//   <id>.users    enrolled users, one a line: "<userID> <BEUserHdr base64> <templates base64>"
//   <id>.logs     log records, one a line: "<eventTime> <userID> <eventType> <tnaEvent> <readerID>"
//   <id>.finger   the finger now on the device's sensor: its template bytes (BS_ScanTemplate fails without it)
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

public class BSSDK
{
    public enum RESULT_CODE { BS_SDK_SUCCESS = 0 }
    public enum BS_DEVICE_TYPE { BS_TYPE_BIOSTATION = 0, BS_TYPE_BIOENTRYPLUS = 1, BS_TYPE_BIOLITE = 2, BS_TYPE_XPASS = 3 }
    public enum BS_PARAM { BP_CONFIG = 80 }

    public const int BS_SDK_SUCCESS = (int)RESULT_CODE.BS_SDK_SUCCESS;
    public const int BS_DEVICE_BIOSTATION = (int)BS_DEVICE_TYPE.BS_TYPE_BIOSTATION;
    public const int BS_DEVICE_BIOENTRY_PLUS = (int)BS_DEVICE_TYPE.BS_TYPE_BIOENTRYPLUS;
    public const int BS_DEVICE_BIOLITE_NET = (int)BS_DEVICE_TYPE.BS_TYPE_BIOLITE;
    public const int BS_DEVICE_XPASS = (int)BS_DEVICE_TYPE.BS_TYPE_XPASS;
    const int FAIL = -1, LOG_BATCH = 8192;

    [StructLayout(LayoutKind.Sequential)]
    public struct BEConfigData { public uint ipAddr; }
    /// <summary>
    /// These structs have no fields in this stub, unlike the SDK's, which carry the device's system
    /// and network settings.
    /// </summary>
    public struct BESysInfoData { }
    public struct BESysInfoDataBLN { }
    public struct BEConfigDataBLN { }
    public struct BSSysInfoConfig { }
    public struct BSIPConfig { }

    [StructLayout(LayoutKind.Sequential)]
    public struct BEUserHdr
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2)] public ushort[] fingerChecksum;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 2)] public byte[] isDuress;
        public ushort numOfFinger;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 17)] public byte[] password;
        public uint userID;
        public ushort adminLevel, securityLevel;
        public byte cardFlag;
        public int startTime, expiryTime;
        public ushort opMode;
        public uint cardID;
        public byte cardCustomID, cardVersion, disabled, dualMode;
        public uint accessGroupMask;
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct BSLogRecord { public int eventTime; public uint userID; public byte eventType; public ushort tnaEvent; public uint reserved; }

    class Device { public uint id; public int type; public uint addr; }
    class Socket { public uint id; public int nextLog; }
    static readonly Dictionary<int, Socket> sockets = new Dictionary<int, Socket>();
    static int lastHandle;

    static string Dir { get { return Environment.GetEnvironmentVariable("BSSDK_HOME") ?? Path.Combine(Path.GetTempPath(), "BSSDK"); } }
    static string FileOf(uint id, string ext) { return Path.Combine(Dir, id + ext); }

    static List<Device> Devices()
    {
        string file = Path.Combine(Dir, "devices.txt");
        if (!File.Exists(file))
        {
            Directory.CreateDirectory(Dir);
            File.WriteAllText(file, "1 BS_TYPE_BIOENTRYPLUS 127.0.0.1\n");
        }
        return File.ReadAllLines(file).Select(l => l.Split(' ')).Where(p => p.Length == 3).Select(p => new Device {
            id = uint.Parse(p[0]),
            type = (int)Enum.Parse(typeof(BS_DEVICE_TYPE), p[1]),
            addr = BitConverter.ToUInt32(System.Net.IPAddress.Parse(p[2]).GetAddressBytes(), 0) }).ToList();
    }

    static List<string[]> Users(uint id)
    {
        string file = FileOf(id, ".users");
        return File.Exists(file) ? File.ReadAllLines(file).Select(l => l.Split(' ')).ToList() : new List<string[]>();
    }

    // A device's log starts with "System Started" (106) the first time it is used.
    static string LogFile(uint id)
    {
        string file = FileOf(id, ".logs");
        if (!File.Exists(file)) File.WriteAllText(file, Record(0, 106, 0xFFFF));
        return file;
    }

    static string Record(uint userID, byte eventType, ushort tnaEvent)
    {
        return (int)(DateTime.Now - new DateTime(1970, 1, 1)).TotalSeconds + " " + userID + " " + eventType + " " + tnaEvent + " 0\n";
    }

    static List<BSLogRecord> Logs(uint id)
    {
        return File.ReadAllLines(LogFile(id)).Select(l => l.Split(' ').Select(long.Parse).ToArray()).Select(v => new BSLogRecord {
            eventTime = (int)v[0], userID = (uint)v[1], eventType = (byte)v[2], tnaEvent = (ushort)v[3], reserved = (uint)v[4] }).ToList();
    }

    public static int BS_InitSDK() { Directory.CreateDirectory(Dir); return BS_SDK_SUCCESS; }

    public static int BS_OpenInternalUDP(ref int handle) { handle = ++lastHandle; return BS_SDK_SUCCESS; }

    public static int BS_SearchDeviceInLAN(int handle, ref int numOfDevice, uint[] deviceIDs, int[] deviceTypes, uint[] deviceAddrs)
    {
        List<Device> devices = Devices();
        numOfDevice = Math.Min(devices.Count, deviceIDs.Length);
        for (int i = 0; i < numOfDevice; i++)
        {
            deviceIDs[i] = devices[i].id; deviceTypes[i] = devices[i].type; deviceAddrs[i] = devices[i].addr;
        }
        return numOfDevice > 0 ? BS_SDK_SUCCESS : FAIL;
    }

    /// <summary>
    /// paramType is ignored: this stub always writes a BEConfigData holding only the device's
    /// address, whereas the SDK fills in the configuration block that paramType asks for.
    /// </summary>
    public static int BS_ReadConfigUDP(int handle, uint ipAddr, uint deviceID, int paramType, ref int paramLen, IntPtr data)
    {
        Device d = Devices().FirstOrDefault(x => x.id == deviceID && x.addr == ipAddr);
        if (d == null) return FAIL;
        Marshal.StructureToPtr(new BEConfigData { ipAddr = d.addr }, data, false);
        paramLen = Marshal.SizeOf(typeof(BEConfigData));
        return BS_SDK_SUCCESS;
    }

    /// <summary>
    /// The port is ignored and no connection is made; a handle is given for any listed device whose
    /// address matches, where the SDK opens a network connection to that address and port.
    /// </summary>
    public static int BS_OpenSocket(string ipAddr, int port, ref int handle)
    {
        Device d = Devices().FirstOrDefault(x => new System.Net.IPAddress(x.addr).ToString() == ipAddr);
        if (d == null) return FAIL;
        handle = ++lastHandle;
        sockets[handle] = new Socket { id = d.id };
        return BS_SDK_SUCCESS;
    }

    public static int BS_SetDeviceID(int handle, uint deviceID, int deviceType)
    {
        if (!sockets.ContainsKey(handle)) return FAIL;
        sockets[handle].id = deviceID;
        return BS_SDK_SUCCESS;
    }

    public static int BS_CloseSocket(int handle) { return sockets.Remove(handle) ? BS_SDK_SUCCESS : FAIL; }

    public static int BS_GetUserDBInfo(int handle, ref int numOfUser, ref int numOfTemplate)
    {
        if (!sockets.ContainsKey(handle)) return FAIL;
        List<string[]> users = Users(sockets[handle].id);
        numOfUser = users.Count;
        numOfTemplate = users.Sum(u => Header(u).numOfFinger);
        return BS_SDK_SUCCESS;
    }

    static BEUserHdr Header(string[] user)
    {
        byte[] bytes = Convert.FromBase64String(user[1]);
        GCHandle pin = GCHandle.Alloc(bytes, GCHandleType.Pinned);
        try { return (BEUserHdr)Marshal.PtrToStructure(pin.AddrOfPinnedObject(), typeof(BEUserHdr)); }
        finally { pin.Free(); }
    }

    public static int BS_GetAllUserInfoBEPlus(int handle, IntPtr userHdr, ref int numOfUser)
    {
        if (!sockets.ContainsKey(handle)) return FAIL;
        List<string[]> users = Users(sockets[handle].id);
        for (int i = 0; i < users.Count; i++)
        {
            byte[] bytes = Convert.FromBase64String(users[i][1]);
            Marshal.Copy(bytes, 0, new IntPtr(userHdr.ToInt64() + i * bytes.Length), bytes.Length);
        }
        numOfUser = users.Count;
        return BS_SDK_SUCCESS;
    }

    // Stores the user (a user already enrolled under the same ID is replaced) and logs "Enroll Success" (23).
    public static int BS_EnrollUserBEPlus(int handle, IntPtr userHdr, byte[] templateData)
    {
        if (!sockets.ContainsKey(handle)) return FAIL;
        uint id = sockets[handle].id;
        byte[] hdr = new byte[Marshal.SizeOf(typeof(BEUserHdr))];
        Marshal.Copy(userHdr, hdr, 0, hdr.Length);
        uint userID = ((BEUserHdr)Marshal.PtrToStructure(userHdr, typeof(BEUserHdr))).userID;
        IEnumerable<string> kept = Users(id).Where(u => u[0] != userID.ToString()).Select(u => string.Join(" ", u));
        File.WriteAllLines(FileOf(id, ".users"), kept.Concat(new[] { userID + " " + Convert.ToBase64String(hdr) + " " + Convert.ToBase64String(templateData) }));
        File.AppendAllText(LogFile(id), Record(userID, 23, 0xFFFF));
        return BS_SDK_SUCCESS;
    }

    public static int BS_GetLogCount(int handle, ref int numOfLog)
    {
        if (!sockets.ContainsKey(handle)) return FAIL;
        numOfLog = Logs(sockets[handle].id).Count;
        return BS_SDK_SUCCESS;
    }

    // Reads the device's log from its first record, at most LOG_BATCH records; BS_ReadNextLog goes on from there.
    public static int BS_ReadLog(int handle, int startTime, int endTime, ref int numOfLog, IntPtr logRecord)
    {
        // startTime and endTime are ignored here and in BS_ReadNextLog, so every record is
        // returned, while the SDK reads only the records within that time range.
        if (!sockets.ContainsKey(handle)) return FAIL;
        sockets[handle].nextLog = 0;
        return BS_ReadNextLog(handle, startTime, endTime, ref numOfLog, logRecord);
    }

    public static int BS_ReadNextLog(int handle, int startTime, int endTime, ref int numOfLog, IntPtr logRecord)
    {
        if (!sockets.ContainsKey(handle)) return FAIL;
        Socket s = sockets[handle];
        List<BSLogRecord> batch = Logs(s.id).Skip(s.nextLog).Take(LOG_BATCH).ToList();
        int size = Marshal.SizeOf(typeof(BSLogRecord));
        for (int i = 0; i < batch.Count; i++)
            Marshal.StructureToPtr(batch[i], new IntPtr(logRecord.ToInt64() + i * size), false);
        s.nextLog += batch.Count;
        numOfLog = batch.Count;
        return BS_SDK_SUCCESS;
    }

    // Empties the device's log; numOfLog tells how many records were deleted.
    public static int BS_DeleteLog(int handle, int count, ref int numOfLog)
    {
        if (!sockets.ContainsKey(handle)) return FAIL;
        numOfLog = Logs(sockets[handle].id).Count;
        File.WriteAllText(LogFile(sockets[handle].id), "");
        return BS_SDK_SUCCESS;
    }

    // Gives the template of the finger on the device's sensor (its .finger file).
    public static int BS_ScanTemplate(int handle, byte[] templateData)
    {
        // This stub returns at once, where the SDK waits for a finger to be placed on the sensor
        // before giving its template.
        if (!sockets.ContainsKey(handle) || !File.Exists(FileOf(sockets[handle].id, ".finger"))) return FAIL;
        byte[] finger = File.ReadAllBytes(FileOf(sockets[handle].id, ".finger"));
        Array.Copy(finger, templateData, Math.Min(finger.Length, templateData.Length));
        return BS_SDK_SUCCESS;
    }
}
