Friend Enum FormMode
    Edit = 1
    Lookup
    Embedded
    Room
    Hall
End Enum
