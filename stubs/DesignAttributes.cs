// Stand-in for the Compact Framework design-time attributes (namespace
// Microsoft.CompactFramework.Design) that the SenseSDK controls carry. They only mark a control
// for the device designer and change nothing at run time.
using System;

namespace Microsoft.CompactFramework.Design
{
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class DesktopCompatibleAttribute : Attribute
    {
        public DesktopCompatibleAttribute(bool desktopCompatible) { }
    }

    [AttributeUsage(AttributeTargets.Class)]
    public sealed class ApplyDeviceDefaultsAttribute : Attribute
    {
        public ApplyDeviceDefaultsAttribute(object device, string propertyName, bool apply) { }
    }
}
