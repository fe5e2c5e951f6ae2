Public Enum TransactionKind
    None
End Enum
