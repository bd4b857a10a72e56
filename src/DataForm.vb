' Declares a class with no members, with explicit variable declarations required.
Option Explicit On

Imports TELTANORNetShared


Class DataForm

End Class
