' Declares shared value types: a CopyData structure holding a pointer, a count and a string, plus
' enumerations for disk-info source, save mode, field data type and child layout.
Imports BrabeLio.KitchenWS

Public Structure CopyData
    Public dwData As IntPtr
    Public cbData As Integer
    Public lpData As String
End Structure

Public Enum enumHDDInfoDataType
    HardDisk
    WindowsSerialNumber
End Enum

Public Enum enumSaveDataMode
    NoChanges
    UpdateChanges
    InsertNewRow
End Enum

Public Enum enumDataType
    StringType
    DecimalType
    BooleanType
    DateTimeType
    IntegerType
    ImageType
End Enum

Public Enum enumDisplayChildrenStyle
    Horizontal = 1
    Vertical = 2
    Vertical2Columns = 3
    Standart = 4
End Enum
