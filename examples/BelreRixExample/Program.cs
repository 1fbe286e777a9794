using System;
using System.Windows.Forms;
using BelreRix;

// Example of BelreRix on the BSSDK stand-in device: Funciones finds the readers and captures the
// template of the finger on the first one, BioNet enrols it as a user, then BioNet opens and shows the
// devices, users and logs the reader holds.
static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        BioNet bioNet = new BioNet();
        Funciones funciones = new Funciones();
        if (funciones.EscanerRED() && funciones.Buscar_Dispositivos())
        {
            byte[] huella = funciones.Sincronizar_Usuarios(new System.Net.IPAddress(funciones.m_DeviceAddr[0]).ToString());
            if (huella != null)
                bioNet.registrar_usuario(args.Length > 0 ? uint.Parse(args[0]) : 1, huella);
        }
        Application.Run(bioNet);
    }
}
