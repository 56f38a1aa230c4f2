// Stand-in for PCDLRN.PartProgram, a PC-DMIS automation type that can't be had here; the program
// uses it only as a parameter type.
namespace PCDLRN
{
    public class PartProgram
    {
    }
}
