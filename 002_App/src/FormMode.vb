Friend Enum FormMode
    Edit
    Lookup
    Embedded
    Room
    Hall
End Enum
