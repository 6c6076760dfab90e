' Two update-check scopes; CurrentCategory is zero and therefore the default value.
Namespace Enumeration
Public Enum UpdateCheckType
    CurrentCategory
    Favourites
End Enum
End Namespace
