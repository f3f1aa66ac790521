' The tests drive the start path through the program's globals (modMain) and forms, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("RenbeTix.Tests")>
