' Stand-in for the ComponentOne libraries, which no registry serves: only the types and members the project calls.
<Assembly: System.Reflection.AssemblyVersion("1.0.0.0")>
