Imports System.Runtime.CompilerServices

' The tests (tests/MelneRel.Tests) run the program's jobs through its modules and forms, which are Friend.
<Assembly: InternalsVisibleTo("MelneRel.Tests")>
