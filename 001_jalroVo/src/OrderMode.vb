Public Enum OrderMode
    Sale
End Enum
