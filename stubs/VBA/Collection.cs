// Stand-in for the VBA type library of the Visual Basic 6 run-time (msvbvm60), which is not
// served here. The GaldeZo controls (001, 007) pass a VBA.Collection through their methods; the
// files call none of its members, so only the type is declared. The IID is a fresh GUID, not
// the type library's own.
using System.Runtime.InteropServices;

namespace VBA
{
    [ComImport, Guid("6C9F4A58-2B31-4E0B-9D0E-7A51C3E2F804"), TypeLibType(4304)]
    public interface Collection
    {
    }
}
