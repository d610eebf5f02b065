Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: AssemblyTitle("PERMS Integrator")>
<Assembly: AssemblyProduct("PERMS Integrator")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: InternalsVisibleTo("PERMSIntegrator.Tests")>
