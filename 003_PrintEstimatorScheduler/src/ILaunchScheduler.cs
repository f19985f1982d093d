/*
 * Exposes a single string-in, string-out Launch call to COM clients through a dual interface.
 */
using System;
using System.Runtime.InteropServices;

namespace PrintEstimatorScheduler
{   
    [ComVisible(true), Guid("B653EB27-010A-4E50-AA2A-3EE9801C5BBD"), InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface ILaunchScheduler
    {
        string Launch(string InputXML);
    }
}
