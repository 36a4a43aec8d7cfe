Imports System.Runtime.CompilerServices

' The tests (tests/SolleVel.Tests) work the wizard's pages through the controls its designer declares Friend.
<Assembly: InternalsVisibleTo("SolleVel.Tests")>
