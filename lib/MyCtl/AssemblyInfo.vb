<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("welrono.Tests")>
