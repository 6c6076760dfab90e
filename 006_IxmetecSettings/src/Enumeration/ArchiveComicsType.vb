' Three archive choices, numbered zero upward, so None is the default.
Namespace Enumeration
Public Enum ArchiveComicsType
    None
    All
    Favourites
End Enum
End Namespace
