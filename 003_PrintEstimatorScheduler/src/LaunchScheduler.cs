/*
 * Hosts the scheduler dialog for a calling program and hands back its result as a string. Launch
 * first installs a process-wide assembly resolver that loads missing assemblies from embedded
 * resources. It then parses the input XML, shows the wrapper window modally, and returns the
 * wrapper's result. Any exception along that path is caught and returned as text instead of being
 * thrown to the caller.
 */
using System;
using System.Runtime.InteropServices;

namespace PrintEstimatorScheduler {
  [
    ComSourceInterfaces(typeof(ILaunchScheduler)),
    Guid("DC2BFCE4-9BD6-475C-8465-7C7187D7BE95"),
    ComVisible(true),
    ClassInterface(ClassInterfaceType.None)
  ]
  public class LaunchScheduler: ILaunchScheduler {
    public string Launch(string InputXML) {
      try {
        // The resolver is installed before the input is parsed or the window is built, so
        // assemblies needed by those steps can come from the embedded resources.
        this.RegisterDynamicDLLLocation("EmbeddedDLLs");
        Data.SchedulerInput SI = Data.SchedulerInput.FromString(InputXML);
        ScheduleWrapper Wrapper = new ScheduleWrapper(SI);
        Wrapper.ShowDialog();
        return Wrapper.Return.ToString();
      } catch (Exception ex) {
        // The full exception text is wrapped in an Error element, so the caller always gets a
        // string back.
        return "<Error>" + ex.ToString() + "</Error>";
      }
    }

    protected static bool DynamicDLLLocationRegistered = false;

    protected void RegisterDynamicDLLLocation(string DynamicDLLFolder) {
      // The resolver handler is added once per process, however often the host calls Launch; it
      // returns null when no embedded resource matches, leaving the load failure in place.
      if( DynamicDLLLocationRegistered ) { return; }
      DynamicDLLLocationRegistered = true;
      AppDomain.CurrentDomain.AssemblyResolve += delegate( object sender, ResolveEventArgs args ) {
        // The resource name joins this type's namespace, the folder name and the requested
        // assembly's simple name, for example "PrintEstimatorScheduler.EmbeddedDLLs.Foo.dll".
        string embeddedResource = this.GetType().Namespace + "." + DynamicDLLFolder + "." + new System.Reflection.AssemblyName( args.Name ).Name + ".dll";
        using( var stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream( embeddedResource ) ) {
          if( stream != null ) {
            byte[] assemblyData = new byte[ stream.Length ];
            stream.Read( assemblyData, 0, assemblyData.Length );
            return System.Reflection.Assembly.Load( assemblyData );
          } else {
            return null;
          }
        }
      };
    }
  }

}
