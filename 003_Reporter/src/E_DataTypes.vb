''' <summary>
''' The kinds of field that queryItem offers conditions for.
''' </summary>
Public Enum E_DataTypes
    TypeString
    TypeNumeric
    TypeDate
    TypeBirthday
    TypePickList
End Enum
