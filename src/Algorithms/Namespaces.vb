Namespace Algorithms

End Namespace
Namespace Classes

End Namespace
Namespace Exceptions

End Namespace
