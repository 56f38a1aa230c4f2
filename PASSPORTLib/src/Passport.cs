using System.Runtime.InteropServices;

namespace PASSPORTLib
{
    /// <summary>
    /// Coclass interface of the control: the default dispatch interface with its events, created
    /// as PassportClass. It shares the GUID of _DPassport.
    /// </summary>
    [
        ComImport,
        Guid("F20CCB82-EE55-11D0-81D6-444553540000"),
        CoClass(typeof(PassportClass))
    ]
    public interface Passport : _DPassport, _DPassportEvents_Event
    {
    }
}
