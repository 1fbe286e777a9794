/*
 * Drives fingerprint readers through the BSSDK wrapper: it starts the SDK with a UDP handle,
 * searches the LAN for devices, then opens a socket to the device whose address matches a given IP
 * and captures two fingerprint templates from it. The search fills parallel arrays of ID, type and
 * address, counted by m_NumOfDevice. Devices that get connected go into a second set of parallel
 * arrays, counted by m_NumOfConnectedDevice. The calls must run in order: EscanerRED to get
 * m_Handle, then Buscar_Dispositivos to fill the search arrays, then Sincronizar_Usuarios. Helper
 * methods turn event, IN/OUT and reader codes into text, and two close methods release sockets.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Runtime.InteropServices;
using System.Net.NetworkInformation; 

using System.Windows.Forms;

namespace BelreRix
{
    /// <summary>
    /// All state sits in public instance fields that the methods read and write in turn, so the
    /// same instance must be used for the whole sequence of calls, and nothing here guards against
    /// use from several threads at once.
    /// </summary>
    public class Funciones
    {
        public String usuario;
        public int admins;
        /// <summary>
        /// Sizes every per-device array in the constructor, so both the search table and the
        /// connected table hold at most 128 entries.
        /// </summary>
        public const int MAX_DEVICE      = (128);
        /// <summary>
        /// Port passed to BS_OpenSocket when Sincronizar_Usuarios connects to the device whose
        /// address matches.
        /// </summary>
        public int puerto = 1471;
        public List<String> dispositivosleido = new List<string>();
        public int sucursal=0;

        /// <summary>
        /// m_DeviceID, m_DeviceType and m_DeviceAddr are parallel: index i in each describes the
        /// same device found by Buscar_Dispositivos, and only indexes below m_NumOfDevice are
        /// meaningful.
        /// </summary>
        public uint[] m_DeviceID = null;
        public int[] m_DeviceType = null;
        public uint[] m_DeviceAddr = null;
        /// <summary>
        /// Stays -1 until EscanerRED stores the UDP handle; the LAN search and the UDP config read
        /// both pass it.
        /// </summary>
        public int m_Handle = -1;
        public List<String> listausuarios = new List<String>();
        public int m_NumOfDevice = 0;
        /// <summary>
        /// Connected-device table, parallel by index like the search arrays; slots at or above
        /// m_NumOfConnectedDevice hold stale values that the next append overwrites.
        /// </summary>
        public int[] m_ConnectedDeviceHandle = null;
        public uint[] m_ConnectedDeviceID = null;
        public int[] m_ConnectedDeviceType = null;
        public uint[] m_ConnectedDeviceAddr = null;
        public int m_NumOfConnectedDevice = 0;
        public int m_NumOfUser = 0;
        public const int TEMPLATE_SIZE = (384);
        /// <summary>
        /// 384 * 4 = 1536 bytes; the code here writes only bytes 0-383 (first scan) and 384-767
        /// (second scan).
        /// </summary>
        public byte[] m_TemplateData = new byte[TEMPLATE_SIZE * 4];
        public int m_NumOfLog = 0;

        private BSSDK.BESysInfoData m_SysInfoBEPlus;
        /// <summary>
        /// Receives the configuration read from BioEntry Plus or Xpass devices, and its marshalled
        /// size also sets the size of the unmanaged buffer used for that read.
        /// </summary>
        private BSSDK.BEConfigData m_ConfigBEPlus;
        private BSSDK.BESysInfoDataBLN m_SysInfoBLN;
        private BSSDK.BEConfigDataBLN m_ConfigBLN;
        private BSSDK.BSSysInfoConfig m_SysInfoBST;
        private BSSDK.BSIPConfig m_ConfigBST;

        /// <summary>
        /// The arrays are allocated up front because the SDK search writes into arrays the caller
        /// provides rather than returning new ones.
        /// </summary>
        public Funciones()
        {
            m_DeviceID = new uint[MAX_DEVICE];
            m_DeviceType = new int[MAX_DEVICE];
            m_DeviceAddr = new uint[MAX_DEVICE];

            m_ConnectedDeviceHandle = new int[MAX_DEVICE];
            m_ConnectedDeviceID = new uint[MAX_DEVICE];
            m_ConnectedDeviceType = new int[MAX_DEVICE];
            m_ConnectedDeviceAddr = new uint[MAX_DEVICE];
        }

        /// <summary>
        /// Returns false at the first SDK step that does not report success, so m_Handle is valid
        /// only after a true result. Closing connected sockets at the end empties the connected
        /// table, so later syncs start from zero entries.
        /// </summary>
        public bool EscanerRED()
        {
            int result = BSSDK.BS_InitSDK();
            if(result != (int)(BSSDK.RESULT_CODE.BS_SDK_SUCCESS))
            {
                return false;
            }
            result = BSSDK.BS_OpenInternalUDP(ref m_Handle);
            if (result != (int)(BSSDK.RESULT_CODE.BS_SDK_SUCCESS))
            {
                return false;
            }

            cerrar_conexion();
            return true;
        }

        //  regreso true; para activar la busqueda de los dispositivos de huella solo  ipv4
        public bool Buscar_Dispositivos()
        {
            // Search the devices
            int result;
            // Any exception thrown by the SDK call is reported the same way as an error code: a
            // plain false, with no detail.
            try
            {
                // Needs the UDP handle from EscanerRED; on success m_NumOfDevice holds the count
                // and the three arrays hold one entry per device at indexes below it.
                result = BSSDK.BS_SearchDeviceInLAN(m_Handle, ref m_NumOfDevice, m_DeviceID, m_DeviceType, m_DeviceAddr);
                
            }
            catch  {
                return false;
            }

            if (result != (int)(BSSDK.RESULT_CODE.BS_SDK_SUCCESS))
            {
               return false;
            }
            int i=0;
            for (i = 0; i < m_NumOfDevice; ++i)
            {
                String addrStr="";
                
                // Device Type
                if (m_DeviceType[i] == (int)BSSDK.BS_DEVICE_TYPE.BS_TYPE_BIOSTATION)
                {
                    addrStr += "BioStation ";
                }
                else if (m_DeviceType[i] == (int)BSSDK.BS_DEVICE_TYPE.BS_TYPE_BIOENTRYPLUS)
                {
                    addrStr += "BioEntry Plus ";
                }
                else if (m_DeviceType[i] == (int)BSSDK.BS_DEVICE_TYPE.BS_TYPE_BIOLITE)
                {
                    addrStr += "BioLite Net ";
                }
                else
                {
                    // Any type other than the three checked above gets this label.
                    addrStr += "Xpass ";
                }
                    // Device Address
                addrStr += (m_DeviceAddr[i] & 0xFF) + ".";
                // The low byte, added just above, is the first octet, so 0x0A01A8C0 reads as
                // 192.168.1.10. This is the same order that new IPAddress uses in
                // Sincronizar_Usuarios.
                addrStr += ((m_DeviceAddr[i] >> 8) & 0xFF) + ".";
                addrStr += ((m_DeviceAddr[i] >> 16) & 0xFF) + ".";
                addrStr += ((m_DeviceAddr[i] >> 24) & 0xFF);
                   
                    // ID
                addrStr += "(" + m_DeviceID[i] + ")";
            }

            return true;
        }
       
       public byte[] Sincronizar_Usuarios(String ip)
        {
            try
            {
                // Walks the devices from the last search in order and stops at the first address
                // match, so with duplicate addresses only the lowest index is used.
                for (int i = 0; i < m_NumOfDevice; ++i)
                {
                    int paramLen = 0;
                    IntPtr readData;
                    int result;
                    System.Net.IPAddress address;
               

                    // The config read runs for each BioEntry Plus or Xpass entry before its
                    // address is compared, so a failed read on an earlier, unrelated device ends
                    // the whole call with null.
                    if (m_DeviceType[i] == (int)BSSDK.BS_DEVICE_TYPE.BS_TYPE_BIOENTRYPLUS ||
                        m_DeviceType[i] == (int)BSSDK.BS_DEVICE_TYPE.BS_TYPE_XPASS)
                    {
                        // The buffer is freed on both the failure path and the success path, so no
                        // unmanaged memory is held after this block.
                        readData = Marshal.AllocHGlobal(Marshal.SizeOf(m_ConfigBEPlus));
                        // The UDP handle is passed, along with the address and ID that the search
                        // reported for index i.
                        result = BSSDK.BS_ReadConfigUDP(m_Handle, m_DeviceAddr[i], m_DeviceID[i], (int)BSSDK.BS_PARAM.BP_CONFIG, ref paramLen, readData);
                        if (result != (int)(BSSDK.RESULT_CODE.BS_SDK_SUCCESS))
                        {
                            Marshal.FreeHGlobal(readData);
                            return null;
                        }
                        // The structure is copied out of the unmanaged buffer before FreeHGlobal
                        // releases it.
                        m_ConfigBEPlus = (BSSDK.BEConfigData)Marshal.PtrToStructure(readData, typeof(BSSDK.BEConfigData));
                        Marshal.FreeHGlobal(readData);
                    }

             
                    // The uint widens to long, which IPAddress treats with the low byte as the
                    // first octet, matching the dotted form built in Buscar_Dispositivos.
                    address = new IPAddress(m_DeviceAddr[i]);
                    int connHandle = 0;
                    if (address.ToString() == ip)
                    {
                        MessageBox.Show("dispositivo encontrado");
                        String m_LastScannedID = m_DeviceID[i].ToString();
                        // BS_OpenSocket takes connHandle by ref. The value it holds after that
                        // call is the one stored by AddConnectedDevice and passed to both scans.
                        connHandle = i;
                        result = BSSDK.BS_OpenSocket(address.ToString(), puerto, ref connHandle);

                        byte[] template = new byte[TEMPLATE_SIZE];

                        // Registers the socket under the device ID, so repeated syncs with the
                        // same device replace its handle instead of adding a new row.
                        AddConnectedDevice(m_DeviceID[i], m_DeviceType[i], m_DeviceAddr[i], connHandle);
                        // The SDK call uses the handle just opened, with the ID and type that the
                        // search reported for it.
                        BSSDK.BS_SetDeviceID(connHandle, m_DeviceID[i], m_DeviceType[i]);

                        // Each scan returns exactly TEMPLATE_SIZE bytes into template. When a
                        // scan fails, the method returns null and the first scan stays in
                        // m_TemplateData.
                        int err =  BSSDK.BS_ScanTemplate(connHandle, template);
                        
                        if (err != (int)BSSDK.RESULT_CODE.BS_SDK_SUCCESS)
                        {
                            MessageBox.Show("Cannot scan the finger1", "Error");
                            return null;
                        }

                        // First scan goes to bytes 0-383 of m_TemplateData.
                        System.Buffer.BlockCopy(template, 0, m_TemplateData, 0, TEMPLATE_SIZE);
                     

                        // Scan a second Template
                        result = BSSDK.BS_ScanTemplate(connHandle, template);

                        if (result != (int)BSSDK.RESULT_CODE.BS_SDK_SUCCESS)
                        {
                            MessageBox.Show("Cannot scan the finger2", "Error");
                            return null;
                        }

                        // The second scan goes in at offset TEMPLATE_SIZE so the first scan stays
                        // intact. template is reused, so after this copy it holds only the
                        // second scan.
                        System.Buffer.BlockCopy(template, 0, m_TemplateData, TEMPLATE_SIZE, TEMPLATE_SIZE);
                       
                        // Callers get only the second scan here; both scans are available together
                        // in m_TemplateData.
                        return template;
                    }



                }
                // Also reached when m_NumOfDevice is 0, for example before any search or after
                // cerrar_conexion2.
                return null;
            }
            catch  {
                // Any exception inside the loop, including ones from SDK or marshalling calls,
                // ends in null with no message.
                return null;   
            }
        }

        /// <summary>
        /// Inserts or updates one row of the connected table, keyed by deviceID.
        /// </summary>
        public void AddConnectedDevice(uint deviceID, int deviceType, uint deviceAddr, int deviceHandle)
        {
            String addrStr = "";
            int i;

            // Device Type
            if (deviceType == (int)BSSDK.BS_DEVICE_TYPE.BS_TYPE_BIOSTATION)
            {
                addrStr += "BioStation ";
            }
            else if (deviceType == (int)BSSDK.BS_DEVICE_TYPE.BS_TYPE_BIOENTRYPLUS)
            {
                addrStr += "BioEntry Plus ";
            }
            else if (deviceType == (int)BSSDK.BS_DEVICE_TYPE.BS_TYPE_XPASS)
            {
                addrStr += "Xpass ";
            }
            else
            {
                // Any type other than the three checked above gets this label; the fallback
                // differs from the one in Buscar_Dispositivos, where it is "Xpass ".
                addrStr += "BioLite Net ";
            }
            // Device Address
            addrStr += (deviceAddr & 0xFF) + ".";
            addrStr += ((deviceAddr >> 8) & 0xFF) + ".";
            addrStr += ((deviceAddr >> 16) & 0xFF) + ".";
            addrStr += ((deviceAddr >> 24) & 0xFF);

            // ID
            addrStr += "(" + deviceID + ")";

            // The search is linear over the rows in use. A matching ID updates type, address and
            // handle in place and leaves the count unchanged. Once 128 distinct IDs are stored,
            // appending another one throws IndexOutOfRangeException.
            for (i = 0; i < m_NumOfConnectedDevice; ++i)
            {
                if (m_ConnectedDeviceID[i] == deviceID)
                {
                    // Already connected
                    m_ConnectedDeviceType[i] = deviceType;
                    m_ConnectedDeviceAddr[i] = deviceAddr;
                    m_ConnectedDeviceHandle[i] = deviceHandle;

                    return;
                }
            }

            // Append Device
            // Device ID
            m_ConnectedDeviceID[m_NumOfConnectedDevice] = deviceID;
            m_ConnectedDeviceType[m_NumOfConnectedDevice] = deviceType;
            m_ConnectedDeviceAddr[m_NumOfConnectedDevice] = deviceAddr;
            m_ConnectedDeviceHandle[m_NumOfConnectedDevice] = deviceHandle;

            m_NumOfConnectedDevice++;
        }

        /// <summary>
        /// Maps an event code byte to a fixed English label. Codes without a case come back as
        /// their decimal text, so 5 returns "5". The door cases are not in numeric order: 130 and
        /// 131 are the opens, 132 and 133 the closes.
        /// </summary>
        public string GetEventStr(byte eventType)
        {
            switch (eventType)
            {
                case 88:
                    return "Scan Success";
                case 22:
                    return "Enroll Bad Finger";
                case 23:
                    return "Enroll Success";
                case 24:
                    return "Enroll Fail";
                case 25:
                    return "Enroll Canceled";
                case 38:
                    return "Verify Bad Finger";
                case 39:
                    return "Verify Success";
                case 40:
                    return "Verify Fail";
                case 41:
                    return "Verify Canceled";
                case 42:
                    return "Verify No Finger";
                case 54:
                    return "Identify Bad Finger";
                case 55:
                    return "Identify Success";
                case 56:
                    return "Identify Fail";
                case 57:
                    return "Identify Canceled";
                case 70:
                    return "Delete Bad Finger";
                case 71:
                    return "Delete Success";
                case 72:
                    return "Delete Fail";
                case 73:
                    return "Delete All";
                case 98:
                    return "Verify Duress";
                case 99:
                    return "Identify Duress";
                case 100:
                    return "Tamper On";
                case 101:
                    return "Tamper Off";
                case 106:
                    return "System Started";
                case 109:
                    return "Identify Not Granted";
                case 110:
                    return "Verify Not Granted";
                case 111:
                    return "Identify Limit Count";
                case 112:
                    return "Identify Limit Time";
                case 113:
                    return "Identify Disabled";
                case 114:
                    return "Identify Expired";
                case 115:
                    return "Anti-passback Failed";
                case 116:
                    return "Entrance Limit Count";
                case 117:
                    return "Entrance Time Interval";
                case 118:
                    return "Invalid Auth Mode";
                case 119:
                    return "Expired User";
                case 120:
                    return "Access Not Granted";
                case 130:
                    return "Door 0 Open";
                case 132:
                    return "Door 0 Closed";
                case 131:
                    return "Door 1 Open";
                case 133:
                    return "Door 1 Closed";
                case 134:
                    return "Door 0 Forced Open";
                case 135:
                    return "Door 1 Forced Open";
                case 136:
                    return "Door 0 Held Open";
                case 137:
                    return "Door 1 Held Open";
                case 138:
                    return "Door 0 Relay On";
                case 139:
                    return "Door 1 Relay On";
                case 144:
                    return "Timeout";
                case 160:
                    return "Detect Internal Input 0";
                case 161:
                    return "Detect Internal Input 1";
                case 162:
                    return "Detect Secondary Input 0";
                case 163:
                    return "Detect Secondary Input 1";
                case 176:
                    return "Detect SIO 0 Input 0";
                case 177:
                    return "Detect SIO 0 Input 1";
                case 178:
                    return "Detect SIO 0 Input 2";
                case 179:
                    return "Detect SIO 0 Input 3";
                case 180:
                    return "Detect SIO 1 Input 0";
                case 181:
                    return "Detect SIO 1 Input 1";
                case 182:
                    return "Detect SIO 1 Input 2";
                case 183:
                    return "Detect SIO 1 Input 3";
                case 184:
                    return "Detect SIO 2 Input 0";
                case 185:
                    return "Detect SIO 2 Input 1";
                case 186:
                    return "Detect SIO 2 Input 2";
                case 187:
                    return "Detect SIO 2 Input 3";
                case 188:
                    return "Detect SIO 3 Input 0";
                case 189:
                    return "Detect SIO 3 Input 1";
                case 190:
                    return "Detect SIO 3 Input 2";
                case 191:
                    return "Detect SIO 3 Input 3";
                case 192:
                    return "Locked";
                case 193:
                    return "Unlocked";
                case 210:
                    return "Set Time";
                case 211:
                    return "Connected";
                case 212:
                    return "Disconnected";
                case 213:
                    return "Server Connected";
                case 214:
                    return "Server Disconnected";
                case 215:
                    return "Link Connected";
                case 216:
                    return "Link Disconnected";
                case 217:
                    return "IP Initialized";
                case 218:
                    return "DHCP Initialized";
                case 219:
                    return "DHCP Succeed";
                default:
                    return eventType.ToString();
            }
        }
        /// <summary>
        /// Only 0 and 1 have labels; any other value returns an empty string, not its number.
        /// </summary>
        public string GetTNAStr(ushort tnaEvent)
        {
            switch (tnaEvent)
            {
                case 0:
                    return "IN";
                case 1:
                    return "OUT";
                default:
                    return "";
            }
        }
        /// <summary>
        /// Zero means the event came from the device itself and prints as "local"; any other ID
        /// prints as its decimal value, so 7 gives "7".
        /// </summary>
        public string GetReaderID(uint readerID)
        {
            if (readerID == 0)
                return "local";
            else
                return readerID.ToString();
        }

        /// <summary>
        /// Closes the socket of each row in use and resets the count; this does nothing when no
        /// device is connected. The UDP handle in m_Handle is not closed here, and the rows keep
        /// their old values until overwritten.
        /// </summary>
        public void cerrar_conexion()
        {
            if (m_NumOfConnectedDevice > 0)
            {
                for (int i = 0; i < m_NumOfConnectedDevice; ++i)
                    BSSDK.BS_CloseSocket(m_ConnectedDeviceHandle[i]);

                m_NumOfConnectedDevice = 0;    
            }
        }

        public void cerrar_conexion2()
        {
            // Closes the handle in each slot up to the search count, then clears that count, so a
            // later Sincronizar_Usuarios finds no devices until a new search runs.
            if (m_NumOfDevice > 0)
            {
                for (int i = 0; i < m_NumOfDevice; ++i)
                    BSSDK.BS_CloseSocket(m_ConnectedDeviceHandle[i]);

                // Only the search count is reset; m_NumOfConnectedDevice keeps its value.
                m_NumOfDevice = 0;
            }
        }

    }
}
