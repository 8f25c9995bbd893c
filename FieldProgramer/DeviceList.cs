/*
 * Pairs a device path string with its serial string as one record.
 */
using FieldProgramer;

namespace FieldProgramer
{
    internal class DeviceList
    {
        public string path;

        public string serial;
    }
}
