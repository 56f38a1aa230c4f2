// Stand-in for the 3D viewer control AxblaxxunCC3DLib.AxblaxxunCC3D (an ActiveX VRML renderer that
// can't be had here): a plain WinForms control that keeps the address of the scene it is pointed at.
namespace AxblaxxunCC3DLib
{
    public class AxblaxxunCC3D : System.Windows.Forms.Control
    {
        /// <summary>The address of the VRML scene that the viewer shows.</summary>
        public string url { get; set; }
    }
}
