/*
 * Drives fingerprint access-control terminals through the SDK wrapped by BSSDK, from a Windows
 * Forms window that shows every result in a message box. On load, and again in test, it
 * initializes the SDK, opens an internal UDP handle and searches the LAN. It then reads the user
 * headers and the log records of the first device found. registrar_usuario repeats that setup and
 * enrolls one user with one fingerprint template. Discovered devices live in parallel arrays
 * counted by m_NumOfDevice, and open sockets live in a second set counted by
 * m_NumOfConnectedDevice. Each device operation uses index 0 of both sets: it opens a TCP socket,
 * records it with AddConnectedDevice and passes the ID and type to BS_SetDeviceID; cerrar_conexion
 * later closes every recorded socket and resets the count.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;

namespace BelreRix
{
    /// <summary>
    /// The BioNet test program
    /// </summary>
    public class BioNet : System.Windows.Forms.Form
    {
        /// <summary>
        /// Length of every per-device array allocated in the constructor.
        /// </summary>
        public const int MAX_DEVICE = 128;
        /// <summary>
        /// Bytes in one fingerprint template; m_TemplateData holds four such slots, and
        /// registrar_usuario copies exactly this many bytes from the caller's template.
        /// </summary>
        public const int TEMPLATE_SIZE = 384;

        /// <summary>
        /// Internal UDP handle from BS_OpenInternalUDP. It stays -1 until that call succeeds and is
        /// used by the LAN search and the UDP configuration reads.
        /// </summary>
        private int     m_Handle;

        /// <summary>
        /// Number of entries BS_SearchDeviceInLAN reported; only indexes below it in the three
        /// device arrays hold search results.
        /// </summary>
        private Int32   m_NumOfDevice;
        /// <summary>
        /// Parallel arrays: entry i of the ID, type and address arrays describes the same
        /// discovered device.
        /// </summary>
        private UInt32[]  m_DeviceID;
        private Int32[]   m_DeviceType;
        /// <summary>
        /// IPv4 address with the first octet in the lowest byte, as both the dotted formatting and
        /// the IPAddress conversions read it.
        /// </summary>
        private UInt32[]  m_DeviceAddr;
        /// <summary>
        /// TCP port passed to every BS_OpenSocket call.
        /// </summary>
        private int puerto = 1471;
        /// <summary>
        /// Count of used slots in the connected arrays. AddConnectedDevice appends at this index,
        /// and cerrar_conexion resets it to zero.
        /// </summary>
        private int     m_NumOfConnectedDevice;
        /// <summary>
        /// Socket handles from BS_OpenSocket, parallel to the connected ID, type and address
        /// arrays; index 0 is the slot every device call uses.
        /// </summary>
        private int[]   m_ConnectedDeviceHandle;
        private UInt32[]  m_ConnectedDeviceID;
        private Int32[]   m_ConnectedDeviceType;
        private UInt32[]  m_ConnectedDeviceAddr;

        private BSSDK.BESysInfoData         m_SysInfoBEPlus;
        /// <summary>
        /// Of these configuration fields only this one is used: its marshalled size sizes the
        /// unmanaged buffer for each BP_CONFIG read, and it keeps the last configuration read.
        /// </summary>
        private BSSDK.BEConfigData          m_ConfigBEPlus;
        private BSSDK.BESysInfoDataBLN      m_SysInfoBLN;
        private BSSDK.BEConfigDataBLN       m_ConfigBLN;
        private BSSDK.BSSysInfoConfig       m_SysInfoBST;
        private BSSDK.BSIPConfig            m_ConfigBST;

        /// <summary>
        /// User count from BS_GetUserDBInfo, then overwritten through BS_GetAllUserInfoBEPlus with
        /// the count the header loop uses.
        /// </summary>
        private int     m_NumOfUser;

        /// <summary>
        /// Template buffer with four TEMPLATE_SIZE slots. registrar_usuario fills the first two and
        /// passes the whole buffer to enrollment, so slots 2 and 3 keep whatever they held before.
        /// </summary>
        private byte[]  m_TemplateData;

        /// <summary>
        /// Log count from BS_GetLogCount; it sizes the unmanaged record buffer in Sincronizar_Logs.
        /// </summary>
        private int     m_NumOfLog;
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Allocates every device array at MAX_DEVICE entries before any SDK call writes into them,
        /// and marks the UDP handle as not yet opened with -1.
        /// </summary>
        public BioNet()
        {
            InitializeComponent();

            m_DeviceID = new UInt32[MAX_DEVICE];
            m_DeviceType = new Int32[MAX_DEVICE];
            m_DeviceAddr = new UInt32[MAX_DEVICE];
            m_ConnectedDeviceHandle = new Int32[MAX_DEVICE];
            m_ConnectedDeviceID = new UInt32[MAX_DEVICE];
            m_ConnectedDeviceType = new Int32[MAX_DEVICE];
            m_ConnectedDeviceAddr = new UInt32[MAX_DEVICE];
            m_Handle = -1;
            m_NumOfDevice = 0;
            m_NumOfConnectedDevice = 0;
            m_NumOfUser = 0;
            // 4 x 384 = 1536 bytes, four template slots.
            m_TemplateData = new byte[TEMPLATE_SIZE*4];
            m_NumOfLog = 0;
        }

        /// <summary>
        /// Load handler wired in InitializeComponent. The SDK must initialize before the UDP handle
        /// is opened, and the handle must be open before the search, because the search and the UDP
        /// configuration reads use m_Handle. Users are read before logs, and each step opens and
        /// records its own socket to the first device.
        /// </summary>
        private void BioNet_Load(object sender, System.EventArgs e)
        {
            Int32   ret;

            ret = BSSDK.BS_InitSDK();
            if (ret != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot initialize the SDK", "Error");
                return;
            }

            // Writes the new handle into m_Handle by reference.
            ret = BSSDK.BS_OpenInternalUDP(ref m_Handle);
            if (ret != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot open internal UDP socket", "Error");
            }
            else
            {
                Buscar_Dispositivos();
                Sincronizar_Usuarios();
                Sincronizar_Logs();

            }
        }

        // metodo de prueba para realizar los metodos
        public void test()
        {
            // Runs the same setup and read sequence as BioNet_Load, so it can be called without
            // the Load event.
            Int32   ret;

            ret = BSSDK.BS_InitSDK();
            if (ret != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot initialize the SDK", "Error");
                return;
            }

            ret = BSSDK.BS_OpenInternalUDP(ref m_Handle);
            if (ret != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot open internal UDP socket", "Error");
            }
            else
            {
                Buscar_Dispositivos();
                Sincronizar_Usuarios();
                Sincronizar_Logs();
            }
        }

        // Search devices in the LAN
        public void Buscar_Dispositivos()
        {
            // Fills the discovered-device arrays and m_NumOfDevice through the SDK search, then
            // shows one message per device with its type name, dotted address and ID.
            Int32   ret;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                ret = BSSDK.BS_SearchDeviceInLAN(m_Handle, ref m_NumOfDevice, m_DeviceID, m_DeviceType, m_DeviceAddr);
            }
            finally
            {
                // Restored in finally, so the wait cursor is cleared even if the SDK call throws.
                Cursor.Current = Cursors.Default;
            }
            if (ret != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot find any device", "Error");
                return;
            }

            // One message box per device found; with zero devices the loop shows nothing.
            for (int i = 0; i < m_NumOfDevice; i++)
            {
                string str = "";

                if (m_DeviceType[i] == BSSDK.BS_DEVICE_BIOSTATION)
                {
                    str += "BioStation ";
                }
                else if (m_DeviceType[i] == BSSDK.BS_DEVICE_BIOENTRY_PLUS)
                {
                    str += "BioEntry Plus ";
                }
                else if (m_DeviceType[i] == BSSDK.BS_DEVICE_BIOLITE_NET)
                {
                    str += "BioLite Net ";
                }
                else
                {
                    // Any type not matched above is labelled Xpass here, not only Xpass devices.
                    str += "Xpass ";
                }

                // Prints the lowest byte first, so an address of 0x0A01A8C0 becomes 192.168.1.10.
                str += (m_DeviceAddr[i] & 0xFF).ToString() + ".";
                str += ((m_DeviceAddr[i] >> 8) & 0xFF).ToString() + ".";
                str += ((m_DeviceAddr[i] >> 16) & 0xFF).ToString() + ".";
                str += ((m_DeviceAddr[i] >> 24) & 0xFF).ToString();
                str += "(" + m_DeviceID[i] + ")";

                MessageBox.Show(str);
            }

            
        }
        /// <summary>
        /// Reads the user headers of the first discovered device, so Buscar_Dispositivos must have
        /// filled index 0 first. It may read the configuration over UDP, then opens a TCP socket,
        /// records it as connected slot 0 and reads the user and finger counts. For BioEntry Plus,
        /// BioLite Net and Xpass it also reads and shows every header, then closes the sockets.
        /// </summary>
        public void Sincronizar_Usuarios() 
        {
            int paramLen = 0;

            // Only BioEntry Plus and Xpass have their configuration read, and it goes through the
            // UDP handle rather than a socket.
            if (m_DeviceType[0] == BSSDK.BS_DEVICE_BIOENTRY_PLUS || m_DeviceType[0] == BSSDK.BS_DEVICE_XPASS)
            {
                // Buffer sized from the marshalled layout of BEConfigData; it is freed on both the
                // failure path and the success path.
                IntPtr pConfigData_BEPlus = Marshal.AllocHGlobal(Marshal.SizeOf(m_ConfigBEPlus));
                Int32 ret = BSSDK.BS_ReadConfigUDP(m_Handle, m_DeviceAddr[0], m_DeviceID[0], (int)BSSDK.BS_PARAM.BP_CONFIG, ref paramLen, pConfigData_BEPlus);
                if (ret != BSSDK.BS_SDK_SUCCESS)
                {
                    MessageBox.Show("Cannot read the configuration", "Error");
                    Marshal.FreeHGlobal(pConfigData_BEPlus);
                    return;
                }
                // Copies the unmanaged bytes into the managed struct before the next line frees
                // the buffer.
                m_ConfigBEPlus = (BSSDK.BEConfigData)Marshal.PtrToStructure(pConfigData_BEPlus, typeof(BSSDK.BEConfigData));
                Marshal.FreeHGlobal(pConfigData_BEPlus);
            }

            // IPAddress(long) reads the value with the first octet in the low byte, matching the
            // dotted form in Buscar_Dispositivos, so 0x0A01A8C0 connects to 192.168.1.10.
            System.Net.IPAddress ip = new System.Net.IPAddress(m_DeviceAddr[0]);
            String Ip = ip.ToString();

            int deviceHandle = 0;
            // Opens a TCP socket to that address on puerto and writes its handle into
            // deviceHandle.
            Int32 ret2 = BSSDK.BS_OpenSocket(Ip, puerto, ref deviceHandle);
                    if (ret2 != BSSDK.BS_SDK_SUCCESS)
                    {
                        // The SDK return code is appended to the caption.
                        MessageBox.Show("Cannot connect to the device", "Error" + ret2);
                        return;
                    }
            // Records the socket under the device ID. If that ID is already recorded, its slot is
            // overwritten, so after earlier calls for the same device slot 0 holds this new
            // socket.
            AddConnectedDevice(m_DeviceID[0], m_DeviceType[0], m_DeviceAddr[0], deviceHandle);
            // Passes the slot-0 ID and type to the SDK for that handle before the handle is used
            // for queries.
            BSSDK.BS_SetDeviceID(m_ConnectedDeviceHandle[0], m_ConnectedDeviceID[0], m_ConnectedDeviceType[0]);

            Int32 numOfUser = 0;
            Int32 numOfFinger = 0;

            // Fills both counts by reference; the counts are shown before the return code is
            // checked.
            Int32 ret1 = BSSDK.BS_GetUserDBInfo(deviceHandle, ref numOfUser, ref numOfFinger);

            MessageBox.Show("Numero de Usuarios: " + numOfUser.ToString());
            MessageBox.Show("Numero de Huellas: " + numOfFinger.ToString());

            if (ret1 != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot get user DB info", "Error");

                return;
            }

            // The header count becomes the capacity of the bulk read below.
            m_NumOfUser = numOfUser;


            // Headers are listed only for BioEntry Plus, BioLite Net and Xpass. For other types
            // the method ends here without calling cerrar_conexion, and the socket stays recorded.
            if (m_ConnectedDeviceType[0] == BSSDK.BS_DEVICE_BIOENTRY_PLUS ||
                m_ConnectedDeviceType[0] == BSSDK.BS_DEVICE_BIOLITE_NET ||
                m_ConnectedDeviceType[0] == BSSDK.BS_DEVICE_XPASS)
            {
                BSSDK.BEUserHdr[] arrUserHdr = new BSSDK.BEUserHdr[m_NumOfUser];

                // Unmanaged block for m_NumOfUser contiguous BEUserHdr structures. The SDK writes
                // the headers here and reports through m_NumOfUser the count the loop below uses.
                IntPtr pUserHdr = Marshal.AllocHGlobal(m_NumOfUser * Marshal.SizeOf(typeof(BSSDK.BEUserHdr)));

                // The GetAllUserInfo function supports firmware v1.3 or later
                Cursor.Current = Cursors.WaitCursor;
                ret1 = BSSDK.BS_GetAllUserInfoBEPlus(m_ConnectedDeviceHandle[0], pUserHdr, ref m_NumOfUser);
                Cursor.Current = Cursors.Default;
                // Return code -306 is accepted along with success, and the headers are still read.
                if (ret1 != BSSDK.BS_SDK_SUCCESS && ret1 != -306)
                {
                    Marshal.FreeHGlobal(pUserHdr);
                    MessageBox.Show("Cannot get user header info", "Error");
                    return;
                }

                for (int i = 0; i < m_NumOfUser; i++)
                {
                    // Each header sits at base + i * sizeof(BEUserHdr); with a 100-byte header, i
                    // = 3 starts at byte 300.
                    arrUserHdr[i] = (BSSDK.BEUserHdr)Marshal.PtrToStructure(new IntPtr(pUserHdr.ToInt64() + (i * Marshal.SizeOf(typeof(BSSDK.BEUserHdr)))), typeof(BSSDK.BEUserHdr));

                MessageBox.Show("ID: " + arrUserHdr[i].userID.ToString() + "Admin:" + arrUserHdr[i].adminLevel.ToString());
                }
                Marshal.FreeHGlobal(pUserHdr);
                // Closes every recorded socket and resets the connected count, so the next
                // operation appends at slot 0 again.
                cerrar_conexion();
            }

        }

        /// <summary>
        /// Reads all log records of the first discovered device in batches into one unmanaged
        /// buffer, then shows one message per record and closes the sockets. The connection setup
        /// matches Sincronizar_Usuarios.
        /// </summary>
        public void Sincronizar_Logs()
        {
            int paramLen = 0;

            if (m_DeviceType[0] == BSSDK.BS_DEVICE_BIOENTRY_PLUS || m_DeviceType[0] == BSSDK.BS_DEVICE_XPASS)
            {
                IntPtr pConfigData_BEPlus = Marshal.AllocHGlobal(Marshal.SizeOf(m_ConfigBEPlus));
                Int32 ret = BSSDK.BS_ReadConfigUDP(m_Handle, m_DeviceAddr[0], m_DeviceID[0], (int)BSSDK.BS_PARAM.BP_CONFIG, ref paramLen, pConfigData_BEPlus);
                if (ret != BSSDK.BS_SDK_SUCCESS)
                {
                    MessageBox.Show("Cannot read the configuration 2", "Error");
                    Marshal.FreeHGlobal(pConfigData_BEPlus);
                    return;
                }
                m_ConfigBEPlus = (BSSDK.BEConfigData)Marshal.PtrToStructure(pConfigData_BEPlus, typeof(BSSDK.BEConfigData));
                Marshal.FreeHGlobal(pConfigData_BEPlus);
            }

            System.Net.IPAddress ip = new System.Net.IPAddress(m_DeviceAddr[0]);
            String Ip = ip.ToString();

            int deviceHandle = 0;
            Int32 ret2 = BSSDK.BS_OpenSocket(Ip, puerto, ref deviceHandle);
            if (ret2 != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot connect to the device2", "Error" + ret2);
                return;
            }
            // If Sincronizar_Usuarios left this device in slot 0, the same ID makes
            // AddConnectedDevice overwrite that slot with the new handle.
            AddConnectedDevice(m_DeviceID[0], m_DeviceType[0], m_DeviceAddr[0], deviceHandle);
            BSSDK.BS_SetDeviceID(m_ConnectedDeviceHandle[0], m_ConnectedDeviceID[0], m_ConnectedDeviceType[0]);
            // Log COunt============================================================
            Int32 ret3 = BSSDK.BS_GetLogCount(m_ConnectedDeviceHandle[0], ref m_NumOfLog);

            // The count from BS_GetLogCount sizes the record buffer allocated next.
            if (ret3 != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot read alog count", "Error");
                return;
            }

                // Read log records
                //===========================================================


                IntPtr readlog = Marshal.AllocHGlobal(m_NumOfLog * Marshal.SizeOf(typeof(BSSDK.BSLogRecord)));

                // Records read so far; it is also the record offset where the next batch is
                // written.
                Int32 totalRead = 0;
                // Records returned by the latest call.
                int logRead = 0;

                // The first batch comes from BS_ReadLog and later ones from BS_ReadNextLog, each
                // written after the previous one. The loop repeats only while a call returns
                // exactly 8192 records, so 20000 records arrive as 8192, 8192 and 3616; any other
                // count, zero included, ends it.
                do
                {
                    // The ReadLog and ReadNextLog functions could not response whithin 1 second if there are too many logs stored in the device.
                    // Please increase the receive timeout if you called the ReadLog or ReadNextLog function.
                    // Example) Context object's RecvTimeout member( BS_SDK_Context / BS_SDK_UDP_Context / BS_SDK_Socket_Context )

                    Cursor.Current = Cursors.WaitCursor;

                    // The ReadLog function is used to read the first log record.
                    // You can obtain the log contatiner by casting the super log point.
                    IntPtr pLog = new IntPtr(readlog.ToInt64() + (totalRead * Marshal.SizeOf(typeof(BSSDK.BSLogRecord))));
                    // totalRead is zero only before the first batch, which selects BS_ReadLog.
                    if (totalRead == 0)
                    {
                        ret3 = BSSDK.BS_ReadLog(m_ConnectedDeviceHandle[0], 0, 0, ref logRead, pLog);
                    }

                    // The ReadNextLog function is used to read the next log records.
                    // You can obtain the log contatiner by casting the super log point.
                    // If this function returns BS_SDK_ERR_NO_MORE_DATA, It's mean that every log records is read.
                    else
                    {
                        ret3 = BSSDK.BS_ReadNextLog(m_ConnectedDeviceHandle[0], 0, 0, ref logRead, pLog);
                    }


                    // Any failure frees the whole buffer, so none of the records read so far are
                    // shown.
                    if (ret3 != BSSDK.BS_SDK_SUCCESS)
                    {
                        Marshal.FreeHGlobal(readlog);
                        MessageBox.Show("Cannot read log records", "Error");
                        Cursor.Current = Cursors.WaitCursor;
                        return;
                    }
                    // Moves the write offset: after a first batch of 8192, the next batch lands at
                    // record 8192.
                    totalRead += logRead;

                } while (logRead == 8192);

                Cursor.Current = Cursors.WaitCursor;

            MessageBox.Show("Numero de logs: " + totalRead.ToString());
            //=================================================
            for (int i = 0; i < totalRead; i++)
            {
                    // The log structure size may vary depending on the log type.
                    // You can obtain the log container by casting the superlog pointer to pointing its size.
                    // warning)You should be use Marshal.SizeOf function to obtain the log container size.
                    // DO NOT use the SIZE_OF_EVENTLOG_REC.

                    IntPtr pLog = new IntPtr(readlog.ToInt64() + (i * Marshal.SizeOf(typeof(BSSDK.BSLogRecord))));

                    // Records are read back at the same fixed stride used when they were written.
                    BSSDK.BSLogRecord log = (BSSDK.BSLogRecord)Marshal.PtrToStructure(pLog, typeof(BSSDK.BSLogRecord));

                    DateTime dt = new DateTime(1970, 1, 1).AddSeconds(log.eventTime);
                    // Each message joins the user ID, the event name, the IN/OUT mark and the
                    // reader label from the helper methods below.
                    MessageBox.Show("Log: " + log.userID.ToString() + "-" + GetEventStr(log.eventType) + "-" + GetTNAStr(log.tnaEvent) + "-" + GetReaderID(log.reserved));
                }
            MessageBox.Show("numero de logs " + totalRead.ToString() );
            // Freed only after every record has been copied out.
            Marshal.FreeHGlobal(readlog);
            cerrar_conexion();
        }

        /// <summary>
        /// Adds or updates an entry in the connected arrays keyed by device ID, so each ID appears
        /// at most once. A new ID goes at index m_NumOfConnectedDevice and raises the count. A
        /// known ID keeps its slot and gets the new type, address and handle.
        /// </summary>
        public void AddConnectedDevice(UInt32 deviceID, Int32 deviceType, UInt32 deviceAddr, int deviceHandle)
        {
            string str = "";

            if (deviceType == BSSDK.BS_DEVICE_BIOSTATION)
            {
                str += "BioStation ";
            }
            else if (deviceType == BSSDK.BS_DEVICE_BIOENTRY_PLUS)
            {
                str += "BioEntry Plus ";
            }
            else if (deviceType == BSSDK.BS_DEVICE_XPASS)
            {
                str += "Xpass ";
            }
            else
            {
                // Any type not matched above is labelled BioLite Net here, while
                // Buscar_Dispositivos labels such types Xpass.
                str += "BioLite Net ";
            }

            str += (deviceAddr & 0xFF).ToString() + ".";
            str += ((deviceAddr >> 8) & 0xFF).ToString() + ".";
            str += ((deviceAddr >> 16) & 0xFF).ToString() + ".";
            str += ((deviceAddr >> 24) & 0xFF).ToString();
            str += "(" + deviceID + ")";

            // Check duplication
            for (int i = 0; i < m_NumOfConnectedDevice; i++)
            {
                if (m_ConnectedDeviceID[i] == deviceID)
                {
                    // Duplicated ID. The existing item will be replaced by a new item.
                    m_ConnectedDeviceType[i] = deviceType;
                    m_ConnectedDeviceAddr[i] = deviceAddr;
                    m_ConnectedDeviceHandle[i] = deviceHandle;
                    // For a duplicate ID the count stays unchanged.
                    return;
                }
            }

            m_ConnectedDeviceID[m_NumOfConnectedDevice] = deviceID;
            m_ConnectedDeviceType[m_NumOfConnectedDevice] = deviceType;
            m_ConnectedDeviceAddr[m_NumOfConnectedDevice] = deviceAddr;
            m_ConnectedDeviceHandle[m_NumOfConnectedDevice] = deviceHandle;

            m_NumOfConnectedDevice++;
        }

        /// <summary>
        /// Maps an event code byte to a readable name; codes not listed return their decimal text,
        /// so 250 gives "250".
        /// </summary>
        public string GetEventStr(Byte eventType)
        {
            switch (eventType)
            {
                case 88: return "Scan Success";
                case 22: return "Enroll Bad Finger";
                case 23: return "Enroll Success";
                case 24: return "Enroll Fail";
                case 25: return "Enroll Canceled";
                case 38: return "Verify Bad Finger";
                case 39: return "Verify Success";
                case 40: return "Verify Fail";
                case 41: return "Verify Canceled";
                case 42: return "Verify No Finger";
                case 54: return "Identify Bad Finger";
                case 55: return "Identify Success";
                case 56: return "Identify Fail";
                case 57: return "Identify Canceled";
                case 70: return "Delete Bad Finger";
                case 71: return "Delete Success";
                case 72: return "Delete Fail";
                case 73: return "Delete All";
                case 98: return "Verify Duress";
                case 99: return "Identify Duress";
                case 100: return "Tamper On";
                case 101: return "Tamper Off";
                case 106: return "System Started";
                case 109: return "Identify Not Granted";
                case 110: return "Verify Not Granted";
                case 111: return "Identify Limit Count";
                case 112: return "Identify Limit Time";
                case 113: return "Identify Disabled";
                case 114: return "Identify Expired";
                case 115: return "Anti-passback Failed";
                case 116: return "Entrance Limit Count";
                case 117: return "Entrance Time Interval";
                case 118: return "Invalid Auth Mode";
                case 119: return "Expired User";
                case 120: return "Access Not Granted";
                // Cases are not in numeric order here: 130 and 132 belong to door 0, and 131 and
                // 133 to door 1.
                case 130: return "Door 0 Open";
                case 132: return "Door 0 Closed";
                case 131: return "Door 1 Open";
                case 133: return "Door 1 Closed";
                case 134: return "Door 0 Forced Open";
                case 135: return "Door 1 Forced Open";
                case 136: return "Door 0 Held Open";
                case 137: return "Door 1 Held Open";
                case 138: return "Door 0 Relay On";
                case 139: return "Door 1 Relay On";
                case 144: return "Timeout";
                case 160: return "Detect Internal Input 0";
                case 161: return "Detect Internal Input 1";
                case 162: return "Detect Secondary Input 0";
                case 163: return "Detect Secondary Input 1";
                case 176: return "Detect SIO 0 Input 0";
                case 177: return "Detect SIO 0 Input 1";
                case 178: return "Detect SIO 0 Input 2";
                case 179: return "Detect SIO 0 Input 3";
                case 180: return "Detect SIO 1 Input 0";
                case 181: return "Detect SIO 1 Input 1";
                case 182: return "Detect SIO 1 Input 2";
                case 183: return "Detect SIO 1 Input 3";
                case 184: return "Detect SIO 2 Input 0";
                case 185: return "Detect SIO 2 Input 1";
                case 186: return "Detect SIO 2 Input 2";
                case 187: return "Detect SIO 2 Input 3";
                case 188: return "Detect SIO 3 Input 0";
                case 189: return "Detect SIO 3 Input 1";
                case 190: return "Detect SIO 3 Input 2";
                case 191: return "Detect SIO 3 Input 3";
                case 192: return "Locked";
                case 193: return "Unlocked";
                case 210: return "Set Time";
                case 211: return "Connected";
                case 212: return "Disconnected";
                case 213: return "Server Connected";
                case 214: return "Server Disconnected";
                case 215: return "Link Connected";
                case 216: return "Link Disconnected";
                case 217: return "IP Initialized";
                case 218: return "DHCP Initialized";
                case 219: return "DHCP Succeed";
                default: return eventType.ToString();
            }
        }
        /// <summary>
        /// Maps the TNA field: 0 gives IN, 1 gives OUT, and every other value gives an empty
        /// string.
        /// </summary>
        public string GetTNAStr(UInt16 tnaEvent)
        {
            if (tnaEvent == 0)
                return "IN";
            else if (tnaEvent == 1)
                return "OUT";
            else
                return "";
        }

        /// <summary>
        /// Reader ID 0 is shown as local, and any other value as its decimal number;
        /// Sincronizar_Logs passes the record's reserved field.
        /// </summary>
        public string GetReaderID(UInt32 readerID)
        {
            if (readerID == 0)
                return "local";
            else
                return readerID.ToString();
        }

        /// <summary>
        /// Closes every socket recorded in the connected arrays and resets the count; the slots
        /// keep their old values until they are overwritten. The UDP handle m_Handle is not closed
        /// here.
        /// </summary>
        public void cerrar_conexion()
        {
            // Close all open sockets
            for (int i = 0; i < m_NumOfConnectedDevice; i++)
            {
                BSSDK.BS_CloseSocket(m_ConnectedDeviceHandle[i]);
            }
            m_NumOfConnectedDevice = 0;
        }

        /// <summary>
        /// Deletes log records on the device behind the given socket handle and shows the outcome;
        /// the count written into numOfLog is not used. It does not use the connected arrays, so
        /// the caller supplies an open handle.
        /// </summary>
        public void borrar_logs(int handleb)
        {
            Int32 numOfLog = 0;
            Int32 ret3 = BSSDK.BS_DeleteLog(handleb, 0, ref numOfLog);
            if (ret3 != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot delete log records", "Error");
            } else
                MessageBox.Show("Logs Elminados");
        }

        /// <summary>
        /// Enrolls one user with one fingerprint on the first device found. It repeats SDK setup
        /// and the LAN search, connects as Sincronizar_Usuarios does, and only for BioEntry Plus or
        /// BioLite Net builds a BEUserHdr and sends it with m_TemplateData. huella needs at least
        /// TEMPLATE_SIZE bytes, or Buffer.BlockCopy throws; only its first 384 bytes are used.
        /// </summary>
        public void registrar_usuario(uint idenviado , byte[] huella )
        {
            Int32 ret9 = BSSDK.BS_InitSDK();
            if (ret9 != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot initialize the SDK", "Error");
                return;
            }

            // Overwrites m_Handle with a new UDP handle on each call.
            ret9 = BSSDK.BS_OpenInternalUDP(ref m_Handle);
            if (ret9 != BSSDK.BS_SDK_SUCCESS)
            {
                MessageBox.Show("Cannot open internal UDP socket", "Error");
                
            }
            else
            {
               
                
                // Refills the device arrays, so index 0 is the first device found by this search.
                Buscar_Dispositivos();
                int paramLen = 0;

                if (m_DeviceType[0] == BSSDK.BS_DEVICE_BIOENTRY_PLUS || m_DeviceType[0] == BSSDK.BS_DEVICE_XPASS)
                {
                    IntPtr pConfigData_BEPlus = Marshal.AllocHGlobal(Marshal.SizeOf(m_ConfigBEPlus));
                    Int32 ret = BSSDK.BS_ReadConfigUDP(m_Handle, m_DeviceAddr[0], m_DeviceID[0], (int)BSSDK.BS_PARAM.BP_CONFIG, ref paramLen, pConfigData_BEPlus);
                    if (ret != BSSDK.BS_SDK_SUCCESS)
                    {
                        MessageBox.Show("Cannot read the configuration", "Error");
                        Marshal.FreeHGlobal(pConfigData_BEPlus);
                        return;
                    }
                    m_ConfigBEPlus = (BSSDK.BEConfigData)Marshal.PtrToStructure(pConfigData_BEPlus, typeof(BSSDK.BEConfigData));
                    Marshal.FreeHGlobal(pConfigData_BEPlus);
                }

                System.Net.IPAddress ip = new System.Net.IPAddress(m_DeviceAddr[0]);
                String Ip = ip.ToString();

                int deviceHandle = 0;
                Int32 ret2 = BSSDK.BS_OpenSocket(Ip, puerto, ref deviceHandle);
                if (ret2 != BSSDK.BS_SDK_SUCCESS)
                {
                    MessageBox.Show("Cannot connect to the device", "Error"+ret2);
                    return;
                }
                AddConnectedDevice(m_DeviceID[0], m_DeviceType[0], m_DeviceAddr[0], deviceHandle);
                BSSDK.BS_SetDeviceID(m_ConnectedDeviceHandle[0], m_ConnectedDeviceID[0], m_ConnectedDeviceType[0]);

                // Xpass has its configuration read above but is not enrolled; for it the code goes
                // straight to cerrar_conexion.
                if (m_ConnectedDeviceType[0] == BSSDK.BS_DEVICE_BIOENTRY_PLUS || m_ConnectedDeviceType[0] == BSSDK.BS_DEVICE_BIOLITE_NET)
                {
                    MessageBox.Show( "id "+idenviado, "Error");
                    MessageBox.Show("huella" + huella, "Error");
                    const int NUMBER_OF_FINGERS = 1;
                    // Start value of the template checksum.
                    const Int32 customID = 26255;

                    UInt32 userID = idenviado;



                    UInt16 numOfFinger = NUMBER_OF_FINGERS;
                    // Checksum
                    UInt16 cus = Convert.ToUInt16(customID);
                    // Stays zero, so the second checksum entry is written as 0.
                    Int32 chv = 0; 

                    /////////////////////////////////
                    BSSDK.BEUserHdr beUserHdr = new BSSDK.BEUserHdr();
                    // Both arrays get two entries, one per template slot, matching the two-slot
                    // copy into m_TemplateData.
                    beUserHdr.fingerChecksum = new UInt16[2];
                    beUserHdr.isDuress = new byte[2];

                    beUserHdr.numOfFinger = numOfFinger;
                    /////////////////////////////////
                    
                    Buffer.BlockCopy(huella, 0, m_TemplateData, 1 * TEMPLATE_SIZE, TEMPLATE_SIZE);
                    // The same template bytes go into slot 0 (bytes 0 to 383) and, by the previous
                    // line, slot 1 (bytes 384 to 767).
                    Buffer.BlockCopy(huella, 0, m_TemplateData, 0*TEMPLATE_SIZE, TEMPLATE_SIZE);
                    // Adds the first 2 x 1 x 384 = 768 bytes onto customID in unsigned 16-bit
                    // arithmetic that wraps: if those bytes total 40000, the checksum is (26255 +
                    // 40000) mod 65536 = 719.
                    for (int i = 0; i < 2*NUMBER_OF_FINGERS*TEMPLATE_SIZE; i++)
                    {
                        cus += m_TemplateData[i];
                    }

                    beUserHdr.fingerChecksum[0] = cus;
                    beUserHdr.fingerChecksum[1] = (UInt16)chv;
                    // Password
                    beUserHdr.password = new byte[17];
                    // Fixed password: the four bytes of "1234" fill the start of the 17-byte
                    // field, and the rest stay zero.
                    byte[] password = Encoding.Default.GetBytes("1234");
                    Buffer.BlockCopy(password, 0, beUserHdr.password, 0, 4);

                    // User ID
                    beUserHdr.userID = userID;

                    // Admin level (0:user, 1:admin, 2:config)
                    beUserHdr.adminLevel = 0;

                    // Security level for identification (0:1:N disabled, 1:1:N enabled)
                    beUserHdr.securityLevel = 0;

                    // Card flag (0:no card, 1:exist card)
                    beUserHdr.cardFlag = 0;

                    // Start time of user validity
                    beUserHdr.startTime = 0;

                    // Expire time of user validity
                    beUserHdr.expiryTime = 0;

                    // Check duress finger (0:general finger, 1:duress finger)
                    beUserHdr.isDuress[0] = 0;
                    beUserHdr.isDuress[1] = 0;

                    // Authentication mode
                    beUserHdr.opMode = 1;



                    // Card ID
                    beUserHdr.cardID = 0;

                    // Card custom ID
                    beUserHdr.cardCustomID = 0;

                    // Card version (3 : 13.56MHz Mifare, 4 : 13.56MHz DesFire, 19 BiostarMifare)
                    beUserHdr.cardVersion = 19;

                    // User disablement (0:enalbed, 1:disabled)
                    beUserHdr.disabled = 0;

                    // Dual authentication mode (0: single mode, 1: dual mode)
                    beUserHdr.dualMode = 0;

                    // Access gup id
                    beUserHdr.accessGroupMask = 0xFFFFFFFF;

                    // Unmanaged copy of the header for the SDK call; it is freed right after
                    // enrollment, whatever the result.
                    IntPtr pUserHdr = Marshal.AllocHGlobal(Marshal.SizeOf(typeof(BSSDK.BEUserHdr)));
                    Marshal.StructureToPtr(beUserHdr, pUserHdr, true);


                    // Sends the header and the whole 1536-byte template buffer over slot 0's
                    // socket.
                    Int32 ret3 = BSSDK.BS_EnrollUserBEPlus(m_ConnectedDeviceHandle[0], pUserHdr, m_TemplateData);

                    Marshal.FreeHGlobal(pUserHdr);

                    if (ret3 != BSSDK.BS_SDK_SUCCESS)
                    {

                        MessageBox.Show("Cannot enroll the user", "Error");
                        return;
                    } MessageBox.Show("Guardado", "Error");

                }
                // Reached after a successful enrollment or when the device type is not enrolled;
                // the returns above skip it.
                cerrar_conexion();

            }

        }



        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Disposes designer components only on an explicit dispose, then lets the base Form
            // release its own resources.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // BioNet
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(284, 262);
            this.Name = "BioNet";
            this.Text = "Form1";
            this.Load += new System.EventHandler(this.BioNet_Load);
            this.ResumeLayout(false);

        }
        #endregion
    }
}
